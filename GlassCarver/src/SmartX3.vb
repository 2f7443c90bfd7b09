' Checks for a SmartX3 hardware key once, at construction, and exposes the result through
' read-only properties. DoAll finds the key, confirms it is present and sends it five variables.
' It then runs the key's algorithm and compares the returned string and three numbers with values
' computed locally from the same random inputs. HaveDog becomes True only when all of them agree.
' The key may also supply the maximum width and height. Callers use ShowWarning and ReScale to act
' on the outcome.
Imports SmartX3.Net
Imports System.Math
Public Class SmartX3
    Private _AppID As String = "YOUR_SMARTX3_APP_ID"
    Private _Rev As Long = 0
    Private _DogHandles As Long()
    Private _DogNum As Long = 0
    Private _FindDog As Boolean = False
    Private _Uid As String
    Private _CheckDog As Boolean = False
    Private _HaveDog As Boolean = False
    Private _MaxWidth As Double = 50000
    Private _MaxHeight As Double = 20000
    Public Sub New()
        DoAll()
    End Sub
    ''' <summary>
    ''' Keeps the top 24 of four random bytes and divides by 2^24, giving a value in [0, 1); all
    ''' bits set gives 16777215 / 16777216 ≈ 0.99999994.
    ''' </summary>
    Private Shared Function SecureRnd() As Single
        Dim buffer As Byte() = New Byte(3) {}
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(buffer)
        End Using
        Return CSng((BitConverter.ToUInt32(buffer, 0) >> 8) / 16777216.0)
    End Function
    ''' <summary>
    ''' Any exception is swallowed. A failure before the comparison leaves HaveDog at False, and
    ''' MaxWidth/MaxHeight at whatever was last set.
    ''' </summary>
    Private Sub DoAll()
        Dim excTime As Long
        Dim err As Long
        Try
            err = App.SmartX3Find(_AppID, _DogHandles, _DogNum)
            ' A return code of 0 means success; each early exit leaves HaveDog False.
            _FindDog = (err = 0)
            If _FindDog = False Then
                Exit Sub
            End If
            err = App.SmartX3GetUid(_DogHandles(0), _Uid)
            err = App.SmartX3CheckExist(_DogHandles(0))
            _CheckDog = (err = 0)
            If _CheckDog = False Then
                Exit Sub
            End If

            Dim vInt As Double() = New Double(3) {}
            Dim vArray As Double() = New Double(1) {}
            Dim vDouble As Double() = New Double(2) {}
            Dim vString As Byte() = New Byte(512) {}
            Dim vInt_1 As Double() = New Double(3) {}
            '输入参数，数值自定义
            vInt(0) = SecureRnd() * 100 Mod 90
            vInt(1) = SecureRnd() * 1000
            vInt(2) = Math.Max(Fix(SecureRnd() * 100), 2)
            vInt(3) = Math.Max(Fix(SecureRnd() * 1000), 1) Mod 256
            '设置参数和传递参数开始
            err = App.SmartX3SetVarValue(0, _Rev) '设置、传递整数变量数值
            err = App.SmartX3SetVarValue(1, vArray, 2) '设置、传递双精度型数组变量数值
            err = App.SmartX3SetVarValue(2, vInt, 4)
            err = App.SmartX3SetVarValue(3, vDouble, 3)
            err = App.SmartX3SetVarValue(4, vString, 512) '设置、传递字符型数组变量数值
            '设置参数和传递参数结束
            err = App.SmartX3Execute(_DogHandles(0), 0, excTime)
            ' Results are read only when execution succeeds; otherwise HaveDog stays False.
            If err = 0 Then
                '获得算法中各变量计算结果
                err = App.SmartX3GetVarResult(0, _Rev)
                err = App.SmartX3GetVarResult(1, vArray)
                err = App.SmartX3GetVarResult(2, vInt_1)
                err = App.SmartX3GetVarResult(3, vDouble)
                err = App.SmartX3GetVarResult(4, vString)
                '清除内存中所有软件狗存储的变量
                err = App.SmartX3ClearVar()
                ' A zero or negative value keeps the defaults of 50000 and 20000.
                If vArray(0) > 0 Then
                    _MaxWidth = vArray(0)
                End If
                If vArray(1) > 0 Then
                    _MaxHeight = vArray(1)
                End If
                Dim strL As String = ""
                ' The returned bytes are turned one by one into characters, and the first 500 are
                ' compared with GetStr started at offset vInt(3).
                For Each k As Byte In vString
                    strL = strL + Chr(k)
                Next
                Dim vstring2 As String = GetStr(vInt(3))
                ' vInt(2) is converted to Long for the i3 parameter.
                Dim vLine2 As Double = Calculation1(vInt(0), vInt(1), vInt(2))
                Dim vLine3 As Double = Calculation2(vInt(0), vInt(1), vInt(2))
                Dim vLine4 As Double = Calculation3(vInt(1))

                If Left(strL, 500) = Left(vstring2, 500) Then
                    _HaveDog = True
                End If
                ' Once the string check has failed, And keeps the result False. Each returned
                ' number must also lie within 0.5 of the local value.
                _HaveDog = _HaveDog And (Math.Abs(vLine2 - vDouble(0)) < 0.5)
                _HaveDog = _HaveDog And (Math.Abs(vLine3 - vDouble(1)) < 0.5)
                _HaveDog = _HaveDog And (Math.Abs(vLine4 - vDouble(2)) < 0.5)
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Clamps the angle to 1 to 89 degrees, i2 to at least 10 and i3 to at least 2. For i1 = 45, i2
    ''' = 10, i3 = 2: 0.5 × 100 × 2 = 100.
    ''' </summary>
    Private Function Calculation1(ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Long) As Double
        Dim Result As Double
        i1 = Min(Max(i1, 1), 89)
        i2 = Max(i2, 10)
        i3 = Max(i3, 2)
        Dim a As Double = i1 * 3.14159265359 / 180
        Result = Math.Sin(a) * Math.Cos(a) * i2 * i2 * i3
        Return Result
    End Function
    ''' <summary>
    ''' With the same clamping, 45, 10, 2 gives (0.7071 + 0.7071) × 10 × 2 ≈ 28.28.
    ''' </summary>
    Private Function Calculation2(ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Long) As Double
        Dim Result As Double
        i1 = Min(Max(i1, 1), 89)
        i2 = Max(i2, 10)
        i3 = Max(i3, 2)
        Dim a As Double = i1 * 3.14159265359 / 180
        Result = (Math.Sin(a) + Math.Cos(a)) * i2 * i3
        Return Result
    End Function
    ''' <summary>
    ''' This is π·i²/4 with i at least 10; i = 10 gives about 78.54.
    ''' </summary>
    Private Function Calculation3(ByVal i As Double) As Double
        Dim Result As Double
        i = Max(i, 10)
        Result = i * i * 3.14159265359 * 0.25
        Return Result
    End Function
    ''' <summary>
    ''' Mid is 1-based, so Sn + 1 starts the substring Sn characters in; a start past the end yields
    ''' an empty string.
    ''' </summary>
    Private Function GetStr(Optional ByVal Sn As Integer = 0, Optional ByVal Len As Integer = 512) As String
        Dim Str As String = "DONGLE_CHECK_STRING_PLACEHOLDER"
        GetStr = Mid(Str, Sn + 1, Len)
    End Function

    Public ReadOnly Property Uid As String
        Get
            Uid = _Uid
        End Get
    End Property
    Public ReadOnly Property Rev As Long
        Get
            Rev = _Rev
        End Get
    End Property
    Public ReadOnly Property MaxWidth As Double
        Get
            MaxWidth = _MaxWidth
        End Get
    End Property
    Public ReadOnly Property MaxHeight As Double
        Get
            MaxHeight = _MaxHeight
        End Get
    End Property
    Public ReadOnly Property HaveDog As Boolean
        Get
            HaveDog = _HaveDog
        End Get
    End Property
    Public Sub ShowWarning()
        Dim s As String = "试用版软件，生成的G代码不能保存成您想要的文件，" + _
                         "请插入软件狗以便保存您想要的G代码文件。"
        ' The message, shown only without a confirmed key, warns that this is a trial version
        ' whose G code cannot be saved as wanted.
        If HaveDog = False Then
            MsgBox(s, MsgBoxStyle.Exclamation, "没有插入软件狗")
        End If
    End Sub
    Public Function ReScale() As Double
        If HaveDog = True Then
            ReScale = 1
        Else
            ' Rnd() / 10 lies in [0, 0.1), so the factor runs from 0.95 up to 1.05 after rounding;
            ' Rnd() = 0.37 gives 0.987.
            ReScale = Math.Round((0.95 + (Rnd() / 10)), 3)
        End If
    End Function
End Class
