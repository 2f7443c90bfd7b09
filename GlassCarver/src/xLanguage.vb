' Loads a translation text file into thirteen hashtables, one per numbered group, and looks
' strings up by a three-part code such as "6.4.2". The constructor runs ReadLanguage, which splits
' each line on "::" and passes the code to SplitSN to get a group number and a key. GetString goes
' through the same SplitSN step, or builds the same key from three integers, so lookups find what
' loading stored.
Imports System.IO
Imports System.Text

Public Class xLanguage
    ''' <summary>
    ''' Each table maps a key of the form "second.third" to display text for one group; the Select
    ''' Case blocks below show which group number selects which table.
    ''' </summary>
    Private _Menus As New Hashtable
    Private _SettingDias As New Hashtable
    Private _Materials As New Hashtable
    Private _Persons As New Hashtable
    Private _Logins As New Hashtable
    Private _Mains As New Hashtable
    Private _Parts As New Hashtable
    Private _Nests As New Hashtable
    Private _MoveParts As New Hashtable
    Private _Gcodes As New Hashtable
    Private _MakeGcodes As New Hashtable
    Private _PLSets As New Hashtable
    Private _Abouts As New Hashtable

    Public Sub New()
        ReadLanguage()
    End Sub

    Public Sub ReadLanguage()
        Dim al As New ArrayList
        Dim als As New ArrayList
        Dim fn, k, vS As String
        Dim V() As String

        ' The file is named after the chosen language, with ".txt", in a Languages folder under
        ' General.GetPath(). ReadLanguageFile is called outside the Try, so a file that cannot be
        ' opened throws out of ReadLanguage and the constructor.
        fn = General.GetPath() & "\Languages\" & MySet.Language & ".txt"
        al = ReadLanguageFile(fn)

        ' Hashtable.Add throws on a repeated key. That line is skipped, so the first text for a
        ' code is kept and the lines after it are still loaded.
        Try
            ' An empty file leaves every table empty. Any exception other than a duplicate key
            ' exits the loop, and the entries added before it stay loaded.
            If al.Count > 0 Then

                For Each vS In al

                    vS = vS.Trim()

                    ' Blank lines and lines starting with ";" are comments and are skipped.
                    If vS <> "" AndAlso Not vS.First() = ";" Then
                        V = Split(vS, "::")
                        ' A valid line has exactly one "::" and a nonempty code, so "6.4.2::Save"
                        ' gives code "6.4.2" and text "Save". Text that itself contains "::"
                        ' splits into more parts, and the line is dropped.
                        If V.Count = 2 And V(0) <> "" Then
                            als = SplitSN(V(0))
                            If als.Count = 3 Then
                                ' The key leaves out the group number. SplitSN turns each part
                                ' into a number, so "6.04.2" becomes group 6 with key "4.2", and
                                ' the leading zero is lost.
                                k = als(1).ToString & "." & als(2).ToString
                                Try
                                Select Case als(0)
                                    Case 1
                                        _Menus.Add(k, V(1))
                                    Case 2
                                        _SettingDias.Add(k, V(1))
                                    Case 3
                                        _Materials.Add(k, V(1))
                                    Case 4
                                        _Persons.Add(k, V(1))
                                    Case 5
                                        _Logins.Add(k, V(1))
                                    Case 6
                                        _Mains.Add(k, V(1))
                                    Case 7
                                        _Parts.Add(k, V(1))
                                    Case 8
                                        _Nests.Add(k, V(1))
                                    Case 9
                                        _MoveParts.Add(k, V(1))
                                    Case 10
                                        _Gcodes.Add(k, V(1))
                                    Case 11
                                        _MakeGcodes.Add(k, V(1))
                                    Case 12
                                        _PLSets.Add(k, V(1))
                                    Case 13
                                        _Abouts.Add(k, V(1))
                                    Case Else

                                End Select
                                Catch ex As ArgumentException
                                End Try

                            End If
                        End If
                    End If

                Next

            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Function ReadLanguageFile(Optional ByVal FileName As String = "") As ArrayList
        Dim MyString As New ArrayList
        ' Encoding.Default reads the file in the system's default code page. Peek returns -1 at
        ' the end of the stream, which ends the loop.
        Dim oReader As New StreamReader(FileName, Encoding.Default)
        Do While oReader.Peek > 0
            MyString.Add(oReader.ReadLine)
        Loop
        oReader.Close()
        oReader = Nothing
        Return MyString
    End Function

    Public Function GetString(ByVal Sn As String) As String
        Dim r, k As String
        Dim a1 As New ArrayList
        r = ""
        a1 = SplitSN(Sn)
        ' A code without exactly three dot-separated parts returns "". A missing key makes the
        ' Hashtable indexer return Nothing, so r becomes Nothing rather than "". A group outside 1
        ' to 13 leaves r as "".
        If a1.Count = 3 Then
            k = a1(1).ToString & "." & a1(2).ToString
            Select Case a1(0)
                Case 1
                    r = _Menus(k)
                Case 2
                    r = _SettingDias(k)
                Case 3
                    r = _Materials(k)
                Case 4
                    r = _Persons(k)
                Case 5
                    r = _Logins(k)
                Case 6
                    r = _Mains(k)
                Case 7
                    r = _Parts(k)
                Case 8
                    r = _Nests(k)
                Case 9
                    r = _MoveParts(k)
                Case 10
                    r = _Gcodes(k)
                Case 11
                    r = _MakeGcodes(k)
                Case 12
                    r = _PLSets(k)
                Case 13
                    r = _Abouts(k)
                Case Else

            End Select
        End If
        Return r
    End Function

    ''' <summary>
    ''' Builds the same "Num2.Num3" key as ReadLanguage, so GetString(6, 4, 2) and
    ''' GetString("6.4.2") return the same text. Num1 selects the table.
    ''' </summary>
    Public Function GetString(ByVal Num1 As Integer, ByVal Num2 As Integer, ByVal Num3 As Integer) As String

        Dim r, k As String
        Dim s1, S2 As Integer
        Dim a1 As New ArrayList
        r = ""
        s1 = Num1
        S2 = Num2
        k = Num2.ToString & "." & Num3.ToString
        Select Case s1
            Case 1
                r = _Menus(k)
            Case 2
                r = _SettingDias(k)
            Case 3
                r = _Materials(k)
            Case 4
                r = _Persons(k)
            Case 5
                r = _Logins(k)
            Case 6
                r = _Mains(k)
            Case 7
                r = _Parts(k)
            Case 8
                r = _Nests(k)
            Case 9
                r = _MoveParts(k)
            Case 10
                r = _Gcodes(k)
            Case 11
                r = _MakeGcodes(k)
            Case 12
                r = _PLSets(k)
            Case 13
                r = _Abouts(k)
        End Select

        Return r

    End Function

    Private Function SplitSN(ByVal Sn As String) As ArrayList
        Dim VS() As String
        Dim r As New ArrayList

        ' Val reads the leading digits of each part and gives 0 when there are none, so "a.2.3"
        ' yields 0, 2, 3, and group 0 matches no table. Any count of parts other than three
        ' returns an empty list.
        VS = Sn.Split(".")

        If VS.Count = 3 Then
            r.Add(Int(Val(VS(0))))
            r.Add(Int(Val(VS(1))))
            r.Add(Int(Val(VS(2))))
        End If
        Return r
    End Function
End Class
