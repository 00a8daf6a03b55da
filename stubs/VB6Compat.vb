' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library, not to be
' had here): only the members that the program calls, written from those callers.
Imports System.ComponentModel
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        ' 15 twips a pixel at the 96 dpi the forms were laid out for.
        Private Const TwipsPerPixel As Double = 15

        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Return Strings.Format(Expression, Style)
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixel
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixel
        End Function

        ' The text of a list box item, as VB6's List(index).
        Public Function GetItemString(ByVal List As ListBox, ByVal Index As Integer) As String
            Return List.GetItemText(List.Items(Index))
        End Function

        ' VB6 Print with ";"/"," separators: the items joined by a tab.
        Public Function TabLayout(ByVal ParamArray Items() As Object) As String
            Return String.Join(vbTab, Array.ConvertAll(Items, Function(o) CStr(o)))
        End Function
    End Module

    ' The menu items of a VB6 control array; the program reads no index back.
    Public Class ToolStripMenuItemArray
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(ByVal Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal Item As ToolStripItem, ByVal Index As Short)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' A list of the folders below Path, with ".." to go up; a double click opens a folder.
    Public Class DirListBox
        Inherits ListBox

        Private dirPath As String = Directory.GetCurrentDirectory()

        Public Event Change As EventHandler

        Public Sub New()
            Fill()
        End Sub

        Public Property Path() As String
            Get
                Return dirPath
            End Get
            Set(ByVal value As String)
                dirPath = System.IO.Path.GetFullPath(value)
                Fill()
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Fill()
            Items.Clear()
            If Directory.GetParent(dirPath) IsNot Nothing Then Items.Add("..")
            Dim subDirs() As String = Directory.GetDirectories(dirPath)
            Array.Sort(subDirs)
            For Each d As String In subDirs
                Items.Add(System.IO.Path.GetFileName(d))
            Next
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedItem Is Nothing Then Return
            If CStr(SelectedItem) = ".." Then
                Path = Directory.GetParent(dirPath).FullName
            Else
                Path = System.IO.Path.Combine(dirPath, CStr(SelectedItem))
            End If
        End Sub
    End Class

    ' A list of the files in Path that fit Pattern (several patterns split by ";").
    Public Class FileListBox
        Inherits ListBox

        Private dirPath As String = Directory.GetCurrentDirectory()
        Private filePattern As String = "*.*"

        Public Property Archive As Boolean = True
        Public Property Hidden As Boolean
        Public Property Normal As Boolean = True
        Public Property [ReadOnly] As Boolean = True
        Public Property System As Boolean

        Public Property Path() As String
            Get
                Return dirPath
            End Get
            Set(ByVal value As String)
                dirPath = global.System.IO.Path.GetFullPath(value)
                Fill()
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return filePattern
            End Get
            Set(ByVal value As String)
                filePattern = value
                Fill()
            End Set
        End Property

        Private Sub Fill()
            Items.Clear()
            Dim names As New List(Of String)
            For Each p As String In filePattern.Split(";"c)
                If p.Trim() = "" Then Continue For
                For Each f As String In Directory.GetFiles(dirPath, p.Trim())
                    Dim n As String = global.System.IO.Path.GetFileName(f)
                    If Not names.Contains(n) Then names.Add(n)
                Next
            Next
            names.Sort(StringComparer.OrdinalIgnoreCase)
            For Each n As String In names
                Items.Add(n)
            Next
        End Sub
    End Class

End Namespace
