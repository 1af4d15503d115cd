Imports System.Reflection

''' <summary>
''' Answers the modal dialogs the program opens (message boxes, file, folder and colour dialogs),
''' one queued action per dialog, from a timer that ticks inside the dialog's own message loop.
''' A dialog with no action left is closed after three seconds and noted in Messages.
''' </summary>
Module Dialogs

    Private ReadOnly mActions As New Queue(Of Action(Of Form))
    Private WithEvents mTimer As New Timer With {.Interval = 100}
    Private mIdle As Integer
    Private ReadOnly mAnswered As New HashSet(Of Form)
    ''' <summary>Texts of the message boxes answered so far.</summary>
    Public ReadOnly Messages As New List(Of String)

    Public Sub Answer(ByVal ParamArray actActions As Action(Of Form)())
        For Each actAnswer As Action(Of Form) In actActions
            mActions.Enqueue(actAnswer)
        Next
        mTimer.Start()
    End Sub

    Public ReadOnly Property Pending() As Integer
        Get
            Return mActions.Count
        End Get
    End Property

    Public Sub Clear()
        mActions.Clear()
        Messages.Clear()
        mAnswered.Clear()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        Dim frmOpen As New List(Of Form)
        For Each frm As Form In Application.OpenForms
            frmOpen.Add(frm)
        Next
        frmOpen.Reverse()
        For Each frm As Form In frmOpen
            If frm.Modal AndAlso frm.Visible Then
                Dim fldText As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If mActions.Count = 0 Then
                    mIdle += 1
                    If mIdle < 30 Then Exit Sub
                    Messages.Add("unanswered: " & frm.Text & " " & If(fldText IsNot Nothing, fldText.GetValue(frm), ""))
                    frm.Close()
                ElseIf Not mAnswered.Contains(frm) Then
                    ' Run after this tick returns, so that a dialog the answer opens is answered too.
                    If fldText IsNot Nothing Then Messages.Add(fldText.GetValue(frm))
                    mAnswered.Add(frm)
                    frm.BeginInvoke(mActions.Dequeue(), frm)
                End If
                mIdle = 0
                Exit Sub
            End If
        Next
    End Sub

    Public Function FindControl(ByVal ctlParent As Control, ByVal strType As String, Optional ByVal strText As String = Nothing) As Control
        For Each ctl As Control In ctlParent.Controls
            If ctl.GetType().Name = strType AndAlso (strText Is Nothing OrElse ctl.Text = strText) AndAlso _
                Not (TypeOf ctl Is ComboBox AndAlso CType(ctl, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList) Then Return ctl
            Dim ctlFound As Control = FindControl(ctl, strType, strText)
            If ctlFound IsNot Nothing Then Return ctlFound
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks the button with this caption.</summary>
    Public Function Press(ByVal strButton As String) As Action(Of Form)
        Return Sub(frm) CType(FindControl(frm, "Button", strButton), Button).PerformClick()
    End Function

    ''' <summary>Types a path into a file dialog and confirms it.</summary>
    Public Function PickFile(ByVal strPath As String) As Action(Of Form)
        Return Sub(frm)
                   FindControl(frm, "ComboBox").Text = strPath
                   CType(If(FindControl(frm, "Button", "Open"), FindControl(frm, "Button", "Save")), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>The colour that PickColour chose last.</summary>
    Public PickedColour As Color

    ''' <summary>Clicks a colour swatch of the colour dialog that differs from the shown colour, then OK.</summary>
    Public Function PickColour() As Action(Of Form)
        Return Sub(frm)
                   Dim colShown As Color = CType(FindControl(frm, "Panel"), Panel).BackColor
                   Dim ctlSwatch As Control = Nothing
                   Dim stkControls As New Stack(Of Control)(New Control() {frm})
                   Do While stkControls.Count > 0
                       Dim ctl As Control = stkControls.Pop()
                       For Each ctlChild As Control In ctl.Controls
                           stkControls.Push(ctlChild)
                       Next
                       If ctl.GetType().Name = "SmallColorControl" AndAlso ctlSwatch Is Nothing Then
                           Dim colSwatch As Color = ctl.GetType().GetProperty("InternalColor").GetValue(ctl)
                           If colSwatch.ToArgb() <> colShown.ToArgb() And colSwatch.R <> colSwatch.G Then ctlSwatch = ctl : PickedColour = colSwatch
                       End If
                   Loop
                   ctlSwatch.GetType().GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctlSwatch, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
                   ctlSwatch.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctlSwatch, New Object() {EventArgs.Empty})
                   Press("OK")(frm)
               End Sub
    End Function

End Module
