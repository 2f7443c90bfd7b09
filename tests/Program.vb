Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Starts GlassCarver once, as its application framework does (OnCreateMainForm, then the main
''' form shown), on the tests' UI thread, and keeps what the start showed.
''' </summary>
Public Module Program
    Private _Main As Form
    ''' <summary>The form the framework made its MainForm.</summary>
    Public StartedForm As Form
    ''' <summary>Title and text of the message box the start showed.</summary>
    Public StartWarningTitle As String
    Public StartWarningText As String

    ''' <summary>The running main window; the first call starts the program.</summary>
    Public Function Main() As Global.GlassCarver.Main
        If _Main Is Nothing Then
            Ui.Expect("OK", Sub(box)
                                StartWarningTitle = box.Text
                                StartWarningText = Ui.MessageOf(box)
                            End Sub)
            Ui.Run(Sub()
                       Dim app As New Global.GlassCarver.My.MyApplication
                       app.GetType().GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
                       StartedForm = CType(GetType(WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app), Form)
                       StartedForm.Show()
                       Application.DoEvents()
                       _Main = Global.GlassCarver.My.MyProject.Forms.Main
                   End Sub)
        End If
        Return _Main
    End Function
End Module
