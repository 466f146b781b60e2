' Stand-in for the DevComponents DotNetBar Wizard and WizardPage: a header with the page's title and description,
' the pages (one shown at a time) and a footer with Back / Next / Finish / Cancel / Help buttons.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar

    Public Enum eWizardPageChangeSource
        BackButton
        NextButton
        Code
    End Enum

    Public Class WizardPageChangeEventArgs
        Inherits EventArgs
        Public Sub New(newPage As WizardPage, oldPage As WizardPage, source As eWizardPageChangeSource)
            Me.NewPage = newPage
            Me.OldPage = oldPage
            Me.PageChangeSource = source
        End Sub
        Public ReadOnly Property NewPage As WizardPage
        Public ReadOnly Property OldPage As WizardPage
        Public ReadOnly Property PageChangeSource As eWizardPageChangeSource
    End Class

    ''' <summary>A page of the wizard and the state of the wizard's buttons while it is shown.</summary>
    Public Class WizardPage
        Inherits Panel
        Public Event AfterPageDisplayed As EventHandler(Of WizardPageChangeEventArgs)
        Public Event AfterPageHidden As EventHandler(Of WizardPageChangeEventArgs)
        Private m_Next As eWizardButtonState, m_Back As eWizardButtonState, m_Cancel As eWizardButtonState, m_Help As eWizardButtonState
        Private m_NextVis As eWizardButtonState, m_BackVis As eWizardButtonState, m_CancelVis As eWizardButtonState
        Private m_Title As String = "", m_Description As String = ""
        Friend Wizard As Wizard

        Public Property AntiAlias As Boolean = True
        Public Property ColorSchemeStyle As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property Style As New ElementStyle
        Public Property StyleMouseDown As New ElementStyle
        Public Property StyleMouseOver As New ElementStyle
        Public Property InteriorPage As Boolean = True

        Private Sub Changed()
            If Wizard IsNot Nothing Then Wizard.UpdateChrome()
        End Sub

        Public Property PageTitle As String
            Get
                Return m_Title
            End Get
            Set(value As String)
                m_Title = If(value, "") : Changed()
            End Set
        End Property
        Public Property PageDescription As String
            Get
                Return m_Description
            End Get
            Set(value As String)
                m_Description = If(value, "") : Changed()
            End Set
        End Property
        Public Property NextButtonEnabled As eWizardButtonState
            Get
                Return m_Next
            End Get
            Set(value As eWizardButtonState)
                m_Next = value : Changed()
            End Set
        End Property
        Public Property BackButtonEnabled As eWizardButtonState
            Get
                Return m_Back
            End Get
            Set(value As eWizardButtonState)
                m_Back = value : Changed()
            End Set
        End Property
        Public Property CancelButtonEnabled As eWizardButtonState
            Get
                Return m_Cancel
            End Get
            Set(value As eWizardButtonState)
                m_Cancel = value : Changed()
            End Set
        End Property
        Public Property HelpButtonEnabled As eWizardButtonState
            Get
                Return m_Help
            End Get
            Set(value As eWizardButtonState)
                m_Help = value : Changed()
            End Set
        End Property
        Public Property NextButtonVisible As eWizardButtonState
            Get
                Return m_NextVis
            End Get
            Set(value As eWizardButtonState)
                m_NextVis = value : Changed()
            End Set
        End Property
        Public Property BackButtonVisible As eWizardButtonState
            Get
                Return m_BackVis
            End Get
            Set(value As eWizardButtonState)
                m_BackVis = value : Changed()
            End Set
        End Property
        Public Property CancelButtonVisible As eWizardButtonState
            Get
                Return m_CancelVis
            End Get
            Set(value As eWizardButtonState)
                m_CancelVis = value : Changed()
            End Set
        End Property

        Friend Sub RaiseDisplayed(e As WizardPageChangeEventArgs)
            RaiseEvent AfterPageDisplayed(Me, e)
        End Sub
        Friend Sub RaiseHidden(e As WizardPageChangeEventArgs)
            RaiseEvent AfterPageHidden(Me, e)
        End Sub
    End Class

    Public Class WizardPageCollection
        Inherits Collection(Of WizardPage)
        Private ReadOnly m_Owner As Wizard
        Friend Sub New(owner As Wizard)
            m_Owner = owner
        End Sub
        Public Sub AddRange(pages As WizardPage())
            For Each p As WizardPage In pages
                Add(p)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As WizardPage)
            MyBase.InsertItem(index, item)
            m_Owner.PageAdded(item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p As WizardPage = Me(index)
            MyBase.RemoveItem(index)
            m_Owner.PageRemoved(p)
        End Sub
    End Class

    ''' <summary>A wizard: header, one page at a time, and the navigation buttons.</summary>
    Public Class Wizard
        Inherits UserControl
        Private m_Selected As WizardPage
        Private ReadOnly m_Footer As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        Private ReadOnly m_Back As New Button With {.Text = "< Back", .Width = 80}
        Private ReadOnly m_Next As New Button With {.Text = "Next >", .Width = 80}
        Private ReadOnly m_Finish As New Button With {.Text = "Finish", .Width = 80}
        Private ReadOnly m_Cancel As New Button With {.Text = "Cancel", .Width = 80}
        Private ReadOnly m_Help As New Button With {.Text = "Help", .Width = 80, .Visible = False}
        Private m_HeaderHeight As Integer = 60
        Public Event CancelButtonClick As CancelEventHandler
        Public Event FinishButtonClick As CancelEventHandler
        Public Event HelpButtonClick As CancelEventHandler
        ''' <summary>
        ''' Raised only after the page has already changed. This stub has no WizardPageChanging
        ''' event, so a handler cannot cancel or redirect a Back, Next or code-driven change before
        ''' it happens, as it can in DotNetBar.
        ''' </summary>
        Public Event WizardPageChanged As EventHandler(Of WizardPageChangeEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
            WizardPages = New WizardPageCollection(Me)
            For Each b As Button In {m_Help, m_Back, m_Next, m_Finish, m_Cancel}
                m_Footer.Controls.Add(b)
            Next
            Controls.Add(m_Footer)
            AddHandler m_Footer.Resize, Sub() PlaceButtons()
            AddHandler m_Back.Click, Sub() NavigateBack()
            AddHandler m_Next.Click, Sub() NavigateNext()
            AddHandler m_Finish.Click, Sub() RaiseEvent FinishButtonClick(Me, New CancelEventArgs)
            AddHandler m_Cancel.Click, Sub() RaiseEvent CancelButtonClick(Me, New CancelEventArgs)
            AddHandler m_Help.Click, Sub() RaiseEvent HelpButtonClick(Me, New CancelEventArgs)
        End Sub

        Public ReadOnly Property WizardPages As WizardPageCollection
        Public Property ButtonFocusCuesEnabled As Boolean = True
        Public Property ButtonStyle As eWizardStyle = eWizardStyle.Default
        Public Property FooterStyle As New ElementStyle
        Public Property HeaderStyle As New ElementStyle
        ''' <summary>
        ''' Stored only. This stub never sets the parent form's AcceptButton, whereas DotNetBar
        ''' makes the chosen wizard button the form's accept button.
        ''' </summary>
        Public Property FormAcceptButton As eWizardFormAcceptButton = eWizardFormAcceptButton.FinishAndNext
        ''' <summary>
        ''' Stored only. This stub never sets the parent form's CancelButton, whereas DotNetBar
        ''' makes the chosen wizard button the form's cancel button.
        ''' </summary>
        Public Property FormCancelButton As eWizardFormCancelButton = eWizardFormCancelButton.Cancel
        Public Property HeaderCaptionFont As Font
        Public Property HeaderDescriptionFont As Font
        Public Property HeaderDescriptionIndent As Integer = 16
        Public Property HeaderDescriptionVisible As Boolean = True
        Public Property HeaderImage As Image
        Public Property HeaderImageAlignment As eWizardTitleImageAlignment = eWizardTitleImageAlignment.Right
        Public Property HeaderTitleIndent As Integer = 8
        Public Property LicenseKey As String = ""
        Public Property PageChangeWaitCursor As Boolean = True

        Public Property HeaderHeight As Integer
            Get
                Return m_HeaderHeight
            End Get
            Set(value As Integer)
                m_HeaderHeight = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property BackButtonText As String
            Get
                Return m_Back.Text
            End Get
            Set(value As String)
                m_Back.Text = value
            End Set
        End Property
        Public Property NextButtonText As String
            Get
                Return m_Next.Text
            End Get
            Set(value As String)
                m_Next.Text = value
            End Set
        End Property
        Public Property FinishButtonText As String
            Get
                Return m_Finish.Text
            End Get
            Set(value As String)
                m_Finish.Text = value
            End Set
        End Property
        Public Property CancelButtonText As String
            Get
                Return m_Cancel.Text
            End Get
            Set(value As String)
                m_Cancel.Text = value
            End Set
        End Property
        Public Property HelpButtonText As String
            Get
                Return m_Help.Text
            End Get
            Set(value As String)
                m_Help.Text = value
            End Set
        End Property
        Public Property FinishButtonTabIndex As Integer
            Get
                Return m_Finish.TabIndex
            End Get
            Set(value As Integer)
                m_Finish.TabIndex = value
            End Set
        End Property

        Public Property SelectedPage As WizardPage
            Get
                Return m_Selected
            End Get
            Set(value As WizardPage)
                ShowPage(value, eWizardPageChangeSource.Code)
            End Set
        End Property

        Public Property SelectedPageIndex As Integer
            Get
                Return If(m_Selected Is Nothing, -1, WizardPages.IndexOf(m_Selected))
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < WizardPages.Count Then SelectedPage = WizardPages(value)
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                Return Rectangle.FromLTRB(r.Left, r.Top + If(m_Selected IsNot Nothing AndAlso Not m_Selected.InteriorPage, 0, m_HeaderHeight), r.Right, r.Bottom)
            End Get
        End Property

        Friend Sub PageAdded(p As WizardPage)
            p.Wizard = Me
            If p.Parent IsNot Me Then Controls.Add(p)
            p.Dock = DockStyle.Fill
            p.Visible = False
            If m_Selected Is Nothing Then ShowPage(p, eWizardPageChangeSource.Code) Else UpdateChrome()
        End Sub

        Friend Sub PageRemoved(p As WizardPage)
            p.Wizard = Nothing
            If p Is m_Selected Then
                m_Selected = Nothing
                If WizardPages.Count > 0 Then ShowPage(WizardPages(0), eWizardPageChangeSource.Code)
            End If
            UpdateChrome()
        End Sub

        Private Sub ShowPage(p As WizardPage, source As eWizardPageChangeSource)
            If p Is m_Selected Then Return
            Dim old As WizardPage = m_Selected
            Dim e As New WizardPageChangeEventArgs(p, old, source)
            Dim wait As Boolean = PageChangeWaitCursor
            If wait Then Cursor.Current = Cursors.WaitCursor
            m_Selected = p
            If p IsNot Nothing Then
                p.Visible = True
                p.BringToFront()
            End If
            If old IsNot Nothing Then
                old.Visible = False
                old.RaiseHidden(e)
            End If
            UpdateChrome()
            PerformLayout()
            If p IsNot Nothing Then p.RaiseDisplayed(e)
            RaiseEvent WizardPageChanged(Me, e)
            If wait Then Cursor.Current = Cursors.Default
        End Sub

        Public Sub NavigateNext()
            Dim i As Integer = SelectedPageIndex
            If i >= 0 AndAlso i < WizardPages.Count - 1 Then ShowPage(WizardPages(i + 1), eWizardPageChangeSource.NextButton)
        End Sub

        Public Sub NavigateBack()
            Dim i As Integer = SelectedPageIndex
            If i > 0 Then ShowPage(WizardPages(i - 1), eWizardPageChangeSource.BackButton)
        End Sub

        Private Shared Function State(s As eWizardButtonState, auto As Boolean) As Boolean
            If s = eWizardButtonState.True Then Return True
            If s = eWizardButtonState.False Then Return False
            Return auto
        End Function

        ''' <summary>Sets the buttons and the header from the selected page.</summary>
        Friend Sub UpdateChrome()
            Dim i As Integer = SelectedPageIndex
            Dim p As WizardPage = m_Selected
            Dim last As Boolean = i = WizardPages.Count - 1
            If p Is Nothing Then Return
            m_Back.Enabled = State(p.BackButtonEnabled, i > 0)
            m_Back.Visible = State(p.BackButtonVisible, True)
            m_Next.Enabled = State(p.NextButtonEnabled, Not last)
            m_Next.Visible = State(p.NextButtonVisible, True)
            m_Cancel.Enabled = State(p.CancelButtonEnabled, True)
            m_Cancel.Visible = State(p.CancelButtonVisible, True)
            m_Help.Enabled = State(p.HelpButtonEnabled, True)
            m_Finish.Enabled = last
            Invalidate(New Rectangle(0, 0, Width, m_HeaderHeight))
        End Sub

        Private Sub PlaceButtons()
            Dim x As Integer = m_Footer.ClientSize.Width - 8
            For Each b As Button In {m_Cancel, m_Finish, m_Next, m_Back}
                x -= b.Width
                b.Location = New Point(x, (m_Footer.Height - b.Height) \ 2)
                x -= 6
            Next
            m_Help.Location = New Point(8, (m_Footer.Height - m_Help.Height) \ 2)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Selected Is Nothing OrElse Not m_Selected.InteriorPage Then Return
            Dim g As Graphics = e.Graphics
            Dim hr As New Rectangle(0, 0, ClientSize.Width, m_HeaderHeight)
            If HeaderStyle.GetBackColor().IsEmpty Then g.FillRectangle(Brushes.White, hr)
            HeaderStyle.PaintBackground(g, hr)
            Dim imgW As Integer = 0
            If HeaderImage IsNot Nothing Then
                imgW = HeaderImage.Width + 8
                Dim x As Integer = If(HeaderImageAlignment = eWizardTitleImageAlignment.Left, 4, hr.Right - HeaderImage.Width - 4)
                g.DrawImage(HeaderImage, x, (m_HeaderHeight - HeaderImage.Height) \ 2, HeaderImage.Width, HeaderImage.Height)
            End If
            Dim left As Integer = If(HeaderImageAlignment = eWizardTitleImageAlignment.Left, imgW, 0)
            Dim right As Integer = hr.Right - If(HeaderImageAlignment = eWizardTitleImageAlignment.Left, 0, imgW)
            Dim cf As Font = If(HeaderCaptionFont, New Font(Font, FontStyle.Bold))
            TextRenderer.DrawText(g, m_Selected.PageTitle, cf, New Rectangle(left + HeaderTitleIndent, 6, right - left - HeaderTitleIndent, cf.Height + 2), ForeColor, TextFormatFlags.EndEllipsis)
            If HeaderDescriptionVisible Then
                TextRenderer.DrawText(g, m_Selected.PageDescription, If(HeaderDescriptionFont, Font), Rectangle.FromLTRB(left + HeaderDescriptionIndent, 10 + cf.Height, right - 4, m_HeaderHeight - 2), ForeColor, TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
            End If
            g.DrawLine(SystemPens.ControlDark, 0, m_HeaderHeight - 1, ClientSize.Width, m_HeaderHeight - 1)
        End Sub
    End Class
End Namespace
