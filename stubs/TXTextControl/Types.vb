' Stand-in for the small types of TX Text Control .NET (namespace TXTextControl) that the code uses around
' TextControl: enums, page size and margins, load and save settings, hypertext links and their event,
' images, the selection, the input position, the character and table collections.
Imports System.Drawing

Namespace TXTextControl

    Public Enum StreamType
        PlainText = 1
        RichTextFormat = 8
        MSWord = 64
        AdobePDF = 512
        WordprocessingML = 1024
    End Enum

    Public Enum BinaryStreamType
        MSWord = 64
        WordprocessingML = 1024
    End Enum

    Public Enum EditMode
        Edit = 0
        [ReadOnly] = 1
    End Enum

    <Flags>
    Public Enum FindOptions
        NoMessageBox = 16
    End Enum

    Public Enum FontUnderlineStyle
        None = 0
        [Single] = 1
    End Enum

    Public Enum ImageSaveMode
        SaveAsFileReference = 0
        SaveAsData = 1
    End Enum

    Public Enum ViewMode
        Normal = 0
        HeaderAndFooter = 2
    End Enum

    ''' <summary>Page size in hundredths of an inch.</summary>
    Public Class PageSize
        Public Sub New(ByVal width As Double, ByVal height As Double)
            Me.Width = width
            Me.Height = height
        End Sub

        Public Property Width As Double
        Public Property Height As Double

        Public Shared Widening Operator CType(ByVal s As Size) As PageSize
            Return New PageSize(s.Width, s.Height)
        End Operator
    End Class

    ''' <summary>Page margins in hundredths of an inch.</summary>
    Public Class PageMargins
        Public Sub New()
            Me.New(100, 100, 100, 100)
        End Sub

        Public Sub New(ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal bottom As Double)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        Public Property Left As Double
        Public Property Top As Double
        Public Property Right As Double
        Public Property Bottom As Double
    End Class

    ''' <summary>Filled by TextControl.Load: the document's title property.</summary>
    Public Class LoadSettings
        Public Property DocumentTitle As String = ""
    End Class

    Public Class SaveSettings
        Public Property DocumentTitle As String = ""
        Public Property ImageCompressionQuality As Integer = 100
        Public Property ImageMaxResolution As Integer
        Public Property PageSize As PageSize
        Public Property PageMargins As PageMargins
    End Class

    ''' <summary>A link in the text; Start is 1-based like the control's character positions.</summary>
    Public Class HypertextLink
        Public Sub New(ByVal text As String, ByVal target As String)
            Me.Text = If(text, "")
            Me.Target = If(target, "")
            Me.Length = Me.Text.Length
        End Sub

        Public Property Text As String
        Public Property Target As String
        Public Property Start As Integer
        Public Property Length As Integer
    End Class

    Public Class HypertextLinkEventArgs
        Inherits EventArgs

        Public Sub New(ByVal link As HypertextLink)
            HypertextLink = link
        End Sub

        Public ReadOnly Property HypertextLink As HypertextLink
    End Class

    Public Delegate Sub HypertextLinkEventHandler(ByVal sender As Object, ByVal e As HypertextLinkEventArgs)

    Public Class HypertextLinkCollection
        Implements IEnumerable

        Private ReadOnly mOwner As TextControl
        Friend ReadOnly Items As New List(Of HypertextLink)

        Friend Sub New(ByVal owner As TextControl)
            mOwner = owner
        End Sub

        ''' <summary>Inserts the link's text at the input position and makes it a link.</summary>
        Public Sub Add(ByVal link As HypertextLink)
            Dim pos As Integer = mOwner.SelectionStart
            mOwner.SelectedText = link.Text
            link.Start = pos + 1
            link.Length = link.Text.Length
            Items.Add(link)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    ' Image and BorderStyle sit in a module: the namespace still has them (TXTextControl.Image), but a
    ' file importing both TXTextControl and System.Drawing / System.Windows.Forms finds the framework's
    ' Image and BorderStyle for the bare names, as the code expects.
    Public Module TextControlTypes

        Public Enum BorderStyle
            None = 0
            FixedSingle = 1
            Fixed3D = 2
        End Enum

        ''' <summary>An image in the document. The rich-text control keeps images inside its RTF, so these
        ''' export settings are kept but change nothing.</summary>
        Public Class Image
            Public Property HorizontalScaling As Integer = 100
            Public Property VerticalScaling As Integer = 100
            Public Property Moveable As Boolean
            Public Property Sizeable As Boolean
            Public Property ExportCompressionQuality As Integer
            Public Property ExportFilterIndex As Integer
            Public Property ExportMaxResolution As Integer
            Public Property SaveMode As ImageSaveMode
        End Class

    End Module

    Public Class ImageCollection
        Implements IEnumerable

        Private ReadOnly mItems As List(Of Image)

        Friend Sub New(ByVal count As Integer)
            mItems = New List(Of Image)
            For i As Integer = 1 To count
                mItems.Add(New Image())
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    Public Class InputPosition
        Private ReadOnly mOwner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            mOwner = owner
        End Sub

        ''' <summary>0-based character position of the caret (start of the selection).</summary>
        Public ReadOnly Property TextPosition As Integer
            Get
                Return mOwner.SelectionStart
            End Get
        End Property
    End Class

    Public Class TextCharCollection
        Private ReadOnly mOwner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mOwner.TextLength
            End Get
        End Property
    End Class

    ''' <summary>The rich-text control draws no table grid lines; the setting is kept.</summary>
    Public Class TableCollection
        Public Property GridLines As Boolean = True
    End Class

    ''' <summary>The current selection of a TextControl; setting a format applies it to the selected text.</summary>
    Public Class Selection
        Private ReadOnly mOwner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            mOwner = owner
        End Sub

        ''' <summary>0-based start of the selection.</summary>
        Public Property Start As Integer
            Get
                Return mOwner.SelectionStart
            End Get
            Set(ByVal value As Integer)
                mOwner.SelectionStart = Math.Max(0, value)
            End Set
        End Property

        Public Property Length As Integer
            Get
                Return mOwner.SelectionLength
            End Get
            Set(ByVal value As Integer)
                mOwner.SelectionLength = Math.Max(0, value)
            End Set
        End Property

        Public Property Text As String
            Get
                Return mOwner.SelectedText
            End Get
            Set(ByVal value As String)
                mOwner.SelectedText = If(value, "")
            End Set
        End Property

        ' The selection's font; for mixed fonts that of its first character.
        Private Function CurrentFont() As Font
            Dim f As Font = mOwner.SelectionFont
            If f Is Nothing AndAlso mOwner.SelectionLength > 0 Then
                Dim s As Integer = mOwner.SelectionStart
                Dim l As Integer = mOwner.SelectionLength
                mOwner.Select(s, 1)
                f = mOwner.SelectionFont
                mOwner.Select(s, l)
            End If
            Return If(f, mOwner.Font)
        End Function

        ' Sets a format and keeps the selection (some rich-text controls drop it on a format change).
        Private Sub SetFont(ByVal f As Font)
            Dim s As Integer = mOwner.SelectionStart
            Dim l As Integer = mOwner.SelectionLength
            mOwner.SelectionFont = f
            mOwner.Select(s, l)
        End Sub

        Private Sub SetStyle(ByVal flag As FontStyle, ByVal onOff As Boolean)
            Dim f As Font = CurrentFont()
            Dim st As FontStyle = If(onOff, f.Style Or flag, f.Style And Not flag)
            SetFont(New Font(f.FontFamily, f.Size, st))
        End Sub

        Public Property Bold As Boolean
            Get
                Return CurrentFont().Bold
            End Get
            Set(ByVal value As Boolean)
                SetStyle(FontStyle.Bold, value)
            End Set
        End Property

        Public Property Italic As Boolean
            Get
                Return CurrentFont().Italic
            End Get
            Set(ByVal value As Boolean)
                SetStyle(FontStyle.Italic, value)
            End Set
        End Property

        Public Property Strikeout As Boolean
            Get
                Return CurrentFont().Strikeout
            End Get
            Set(ByVal value As Boolean)
                SetStyle(FontStyle.Strikeout, value)
            End Set
        End Property

        Public Property Underline As FontUnderlineStyle
            Get
                Return If(CurrentFont().Underline, FontUnderlineStyle.Single, FontUnderlineStyle.None)
            End Get
            Set(ByVal value As FontUnderlineStyle)
                SetStyle(FontStyle.Underline, value <> FontUnderlineStyle.None)
            End Set
        End Property

        Public Property FontName As String
            Get
                Return CurrentFont().Name
            End Get
            Set(ByVal value As String)
                Dim f As Font = CurrentFont()
                SetFont(New Font(value, f.Size, f.Style))
            End Set
        End Property

        ''' <summary>Font size in twips (1/20 point).</summary>
        Public Property FontSize As Integer
            Get
                Return CInt(CurrentFont().SizeInPoints * 20)
            End Get
            Set(ByVal value As Integer)
                Dim f As Font = CurrentFont()
                SetFont(New Font(f.FontFamily, Math.Max(1, value / 20.0F), f.Style, GraphicsUnit.Point))
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mOwner.SelectionColor
            End Get
            Set(ByVal value As Color)
                Dim st As Integer = mOwner.SelectionStart, l As Integer = mOwner.SelectionLength
                mOwner.SelectionColor = value
                mOwner.Select(st, l)
            End Set
        End Property

        Public Property TextBackColor As Color
            Get
                Return mOwner.SelectionBackColor
            End Get
            Set(ByVal value As Color)
                Dim st As Integer = mOwner.SelectionStart, l As Integer = mOwner.SelectionLength
                mOwner.SelectionBackColor = value
                mOwner.Select(st, l)
            End Set
        End Property

        ''' <summary>Replaces the selection with the contents of a file.</summary>
        Public Sub Load(ByVal fileName As String, ByVal streamType As StreamType)
            mOwner.LoadDocument(System.IO.File.ReadAllBytes(DocumentFormats.NativePath(fileName)), streamType, Nothing, True)
        End Sub
    End Class

End Namespace
