' Stand-in for the Infragistics.Win base library (not available here): the shared enums, the
' appearance objects and the value lists that the program's toolbars use. Appearances only keep
' their values; a tool shows the image whose ImageListSmall index its appearance's Image holds.
Imports System.Drawing

Namespace Infragistics.Win

    Public Enum Alpha : [Default] : UseAlphaLevel : Transparent : End Enum
    Public Enum AlphaBlendMode : [Default] : Optimized : End Enum
    Public Enum DefaultableBoolean : [Default] : [True] : [False] : End Enum
    Public Enum DropDownStyle : [Default] : DropDown : DropDownList : End Enum
    Public Enum HAlign : [Default] : Left : End Enum
    Public Enum UIElementBorderStyle : [Default] : None : End Enum

    Public MustInherit Class AppearanceBase
        Public Property AlphaLevel As Short
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property ForegroundAlpha As Alpha
        ' An Integer index into the manager's ImageListSmall, or an Image.
        Public Property Image As Object
        Public Property ImageAlpha As Alpha
        Public Property ImageBackground As System.Drawing.Image
        Public Property ImageHAlign As HAlign
    End Class

    Public Class Appearance : Inherits AppearanceBase
    End Class

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String = ""
    End Class

    Public Class ValueListItemsCollection
        Friend mList As New List(Of ValueListItem)

        Public Function Add(item As ValueListItem) As ValueListItem
            mList.Add(item)
            Return item
        End Function
    End Class

    Public Class ValueList
        Public Sub New(key As Integer)
        End Sub

        Public ReadOnly Property ValueListItems As New ValueListItemsCollection
    End Class

End Namespace
