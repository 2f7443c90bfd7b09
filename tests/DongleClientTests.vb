Imports DongleApp = SmartX3.Net.App

''' <summary>
''' The dongle client's variables, which the licence check hands to the key and reads back:
''' kept by number and type until cleared, and handed on whole however large.
''' </summary>
Public Class DongleClientTests
    <Fact>
    Public Sub VariablesKeepTheirValuesByNumberUntilClearedAndAnotherTypeOrAMissingOneIsRefused()
        Dim whole As Long, reals(1) As Double, bytes(2) As Byte
        Assert.Equal(0L, DongleApp.SmartX3SetVarValue(0, 7L))
        Assert.Equal(0L, DongleApp.SmartX3SetVarValue(1, {1.5, -2.25, 9}, 2))
        Assert.Equal(0L, DongleApp.SmartX3SetVarValue(4, New Byte() {65, 66, 67}, 3))
        Assert.Equal(0L, DongleApp.SmartX3GetVarResult(0, whole))
        Assert.Equal(0L, DongleApp.SmartX3GetVarResult(1, reals))
        Assert.Equal(0L, DongleApp.SmartX3GetVarResult(4, bytes))
        Assert.Equal(7L, whole)
        Assert.Equal({1.5, -2.25}, reals)
        Assert.Equal(New Byte() {65, 66, 67}, bytes)
        Assert.Equal(2L, DongleApp.SmartX3GetVarResult(1, whole))
        Assert.Equal(0L, DongleApp.SmartX3ClearVar())
        Assert.Equal(1L, DongleApp.SmartX3GetVarResult(0, whole))
        Assert.Equal(0L, DongleApp.SmartX3SetVarValue(0, New Byte(2999) {}, 3000))
        Assert.Equal(2L, DongleApp.SmartX3Execute(0, 0, whole))
        DongleApp.SmartX3ClearVar()
    End Sub
End Class
