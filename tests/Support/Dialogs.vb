Imports System.Reflection
Imports System.Runtime.ExceptionServices

''' <summary>
''' Answers the program's file and colour dialogs while a test drives it: a timer on the test's
''' thread closes each file dialog that opens with the next of the given paths (and the file type
''' FilterIndex, if set) and OK, as its Save/Open button does, and each colour dialog with its OK
''' button. Mono's Save/Open button also records the file in ~/.recently-used, which runs sharing a
''' home may leave unreadable; that is left out. Offered keeps the name the last file dialog offered.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public Offered As String
    Public FilterIndex As Integer = 0
    Private ReadOnly m_Paths As Queue(Of String)
    Private ReadOnly m_Timer As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray paths() As String)
        m_Paths = New Queue(Of String)(paths)
        AddHandler m_Timer.Tick, AddressOf Tick
        m_Timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name <> "DialogForm" OrElse f.IsDisposed OrElse Not f.Visible Then Continue For
            Dim file As FileDialog = TryCast(f.GetType().GetField("owner", flags).GetValue(f), FileDialog)
            If file Is Nothing Then
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
            ElseIf m_Paths.Count > 0 Then
                Offered = file.FileName
                file.FileName = m_Paths.Dequeue()
                If FilterIndex > 0 Then file.FilterIndex = FilterIndex
                GetType(FileDialog).GetMethod("CleanupOnClose", flags).Invoke(file, Nothing)
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs open, which shows the modal window, does what the user does in it once it is visible
    ''' (each time it is shown, so not from Shown), then closes it if it is still open; a failure
    ''' inside is thrown after the window is gone.
    ''' </summary>
    Public Shared Sub WhileShown(ByVal dialog As Form, ByVal open As Action, ByVal actions As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using shown As New Timer With {.Interval = 50}
            AddHandler shown.Tick, Sub()
                                       If Not dialog.Visible Then Return
                                       shown.Stop()
                                       Try
                                           actions()
                                       Catch ex As Exception
                                           failure = ExceptionDispatchInfo.Capture(ex)
                                       End Try
                                       If dialog.Visible Then dialog.Close()
                                   End Sub
            shown.Start()
            open()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

End Class
