Imports System.Reflection

''' <summary>
''' Plays the user for a test: a timer on the test's thread answers each message box the program
''' opens (Yes where the box offers it, else its first button) and keeps what it said, and
''' fills the next file dialog with FileName. It also starts the form as the program does.
''' </summary>
Friend NotInheritable Class Ui
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public FileName As String
    Private WithEvents Ticker As New Timer With {.Interval = 50, .Enabled = True}
    Private ReadOnly Opened As New List(Of IPSwitcher.Switch)
    Private ReadOnly Answered As New List(Of Form)

    Public Sub New()
        ' Each test starts from no saved profiles, no applied settings and the host's set-up.
        File.Delete("LanSettings.xml")
        SyncLock System.Management.ManagementObject.Applied
            System.Management.ManagementObject.Applied.Clear()
        End SyncLock
        IWshRuntimeLibrary.WshNetwork.Drives.Clear()
        IWshRuntimeLibrary.WshNetwork.DefaultPrinter = Nothing
    End Sub

    ''' <summary>Creates and shows the main form, meeting the start-up notice like a user.</summary>
    Public Function Open() As IPSwitcher.Switch
        Dim form As New IPSwitcher.Switch
        Opened.Add(form)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each form In Application.OpenForms.Cast(Of Form)().Except(Answered).ToList()
            Select Case form.GetType().Name
                Case "MessageBoxForm"
                    Answered.Add(form)
                    SyncLock Messages
                        Messages.Add(CStr(Field(form, "msgbox_text")))
                    End SyncLock
                    Dim buttons = CType(Field(form, "buttons"), Button()).Where(Function(b) b IsNot Nothing)
                    Dim button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes"), buttons.First())
                    button.PerformClick()
                Case "DialogForm"
                    Answered.Add(form)
                    Dim dialog = Field(form, "owner")
                    CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = FileName
                    ' Clicked after this tick, so the timer can answer what the click asks.
                    form.BeginInvoke(New MethodInvoker(AddressOf CType(Field(dialog, "openSaveButton"), Button).PerformClick))
            End Select
        Next
    End Sub

    ''' <summary>Waits, handling the program's events, until done says so or ten seconds pass.</summary>
    Public Shared Function Until(ByVal done As Func(Of Boolean)) As Boolean
        Dim limit = Date.Now.AddSeconds(10)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On method.</summary>
    Public Shared Sub Raise(ByVal control As Control, ByVal onMethod As String, ByVal e As EventArgs)
        control.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    Private Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type = target.GetType()
        Do Until type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In Opened
            form.Dispose()
        Next
        Ticker.Dispose()
    End Sub
End Class
