''' <summary>
''' Steps through pages hosted on one form, all placed at Pos, with only the current page visible.
''' Add hides the page, subscribes to its Close event and puts it on the form. Current is -1 and
''' CurrentPage is Nothing until Start selects index 0, so at least one page must be added before
''' Start. NextPage advances only if the current page's Finish returns True; on the last page it
''' raises FinishWizard instead. FinishNext fires before the new page's Begin. PreviousPage and
''' ExitWizard switch pages without calling Finish or Begin. A page's Close event acts like
''' NextPage.
''' </summary>
Class Wizard

    Public Event FinishNext()
    Public Event FinishBack()
    Public Event FinishWizard()

    Private L As New List(Of IWizardPage)
    Private F As Form
    Private Pos As Point
    Private Current As Integer = -1

    Public Sub New(ByVal F As Form, ByVal Pos As Point)
        Me.F = F
        Me.Pos = Pos
    End Sub

    Public ReadOnly Property CurrentPage() As IWizardPage
        Get
            If Current = -1 Then
                Return Nothing
            Else
                Return L(Current)
            End If
        End Get
    End Property

    Public Sub Add(ByVal IWP As IWizardPage)
        DirectCast(IWP, Control).Visible = False
        L.Add(IWP)
        AddHandler IWP.Close, AddressOf IWizardPageClose
        DirectCast(IWP, Control).Location = Pos
        F.Controls.Add(DirectCast(IWP, Control))
    End Sub

    Public Sub Start()
        Current = 0
        DirectCast(CurrentPage, Control).Visible = True
        CurrentPage.Begin()
    End Sub

    Public Sub NextPage()
        If Current = L.Count - 1 Then
            If CurrentPage.Finish() Then RaiseEvent FinishWizard()
        ElseIf CurrentPage.Finish() Then
            DirectCast(CurrentPage, Control).Visible = False
            Current += 1
            DirectCast(CurrentPage, Control).Visible = True
            RaiseEvent FinishNext()
            CurrentPage.Begin()
        End If
    End Sub
    Public Sub PreviousPage()
        If Current > 0 Then
            DirectCast(CurrentPage, Control).Visible = False
            Current -= 1
            DirectCast(CurrentPage, Control).Visible = True
            RaiseEvent FinishBack()
        End If
    End Sub

    Public Sub ExitWizard()
        If CurrentPage IsNot Nothing Then DirectCast(CurrentPage, Control).Visible = False
        Current = L.Count - 1
        DirectCast(CurrentPage, Control).Visible = True
    End Sub

    Private Sub IWizardPageClose(ByVal sender As IWizardPage)
        NextPage()
    End Sub

End Class
