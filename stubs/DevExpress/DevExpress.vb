' Stand-in for the DevExpress WinForms controls (XtraBars, XtraEditors, XtraTreeList, LookAndFeel
' and Utils), which no registry serves here. It holds only the types, members and enum values that
' 004's designer code and frmMain's Timer2 use: properties keep what is set, collections keep what
' is added, TreeList and BarDockControl are plain controls, and no bars are drawn.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Utils

    Public Enum HorzAlignment
        Center
    End Enum

    Public Enum VertAlignment
        Bottom
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

End Namespace

Namespace LookAndFeel

    Public Enum LookAndFeelStyle
        Skin
        Office2003
    End Enum

    Public Class UserLookAndFeel
        Public Property SkinName As String
        Public Property Style As LookAndFeelStyle
        Public Property UseWindowsXPTheme As Boolean
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

End Namespace

Namespace XtraEditors.Controls

    Public Enum BorderStyles
        HotFlat
        Office2003
        UltraFlat
    End Enum

End Namespace

Namespace XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Public Property AutoHeight As Boolean = True
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
    End Class

End Namespace

Namespace XtraTreeList

    Public Enum LineStyle
        Percent50
    End Enum

    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Columns and Nodes are plain lists in this stub, so a column or node added to them is
        ''' never shown and raises nothing. In the real TreeList they are a TreeListColumnCollection
        ''' and a TreeListNodes collection, and adding to them updates the control.
        ''' </summary>
        Public ReadOnly Property Columns As New List(Of Columns.TreeListColumn)
        Public ReadOnly Property Nodes As New List(Of Global.DevExpress.XtraTreeList.Nodes.TreeListNode)
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property TreeLineStyle As LineStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Namespace Nodes
        Public Class TreeListNode
        End Class
    End Namespace

    Namespace Data
        Public Enum UnboundColumnType
            [String]
        End Enum
    End Namespace

    Namespace Columns
        Public Class TreeListOptionsColumn
            Public Property AllowEdit As Boolean = True
            Public Property AllowMove As Boolean = True
            Public Property AllowSort As Boolean = True
        End Class

        Public Class TreeListColumn
            Public Property Caption As String
            Public Property FieldName As String
            Public Property Name As String
            Public ReadOnly Property OptionsColumn As New TreeListOptionsColumn
            Public Property UnboundType As Data.UnboundColumnType
            Public Property VisibleIndex As Integer = -1
        End Class
    End Namespace

End Namespace

Namespace XtraBars

    Public Enum BarDockStyle
        Top
        Bottom
    End Enum

    Public Enum BarCanDockStyle
        Bottom
    End Enum

    Public Enum BarItemVisibility
        Never
    End Enum

    Public Enum BarItemPaintStyle
        CaptionGlyph
    End Enum

    Public Enum BarButtonStyle
        Check
        DropDown
    End Enum

    Public Enum BarStaticItemSize
        Spring
    End Enum

    Public Class BarOptions
        Public Property AllowRename As Boolean
        Public Property AllowQuickCustomization As Boolean
        Public Property DisableCustomization As Boolean
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
        Public Property DrawDragBorder As Boolean
    End Class

    Public Class LinkPersistInfo
        Public Sub New(ByVal item As BarItem, Optional ByVal beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    Public Class Bar
        Public Property BarName As String
        Public Property Text As String
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public Property CanDockStyle As BarCanDockStyle
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property Appearance As New Utils.AppearanceObject
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class BarItem
        Inherits Component

        Public Property Caption As String
        Public Property Id As Integer
        Public Property Name As String
        Public Property ImageIndex As Integer = -1
        Public Property PaintStyle As BarItemPaintStyle
        Public Property Visibility As BarItemVisibility
        Public Property Enabled As Boolean = True
        Public Property Tag As Object
        Public Property Border As XtraEditors.Controls.BorderStyles
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Public Property ButtonStyle As BarButtonStyle
        Public Property ActAsDropDown As Boolean
        Public Property AllowAllUp As Boolean
    End Class

    Public Class BarLargeButtonItem
        Inherits BarButtonItem
    End Class

    Public Class MenuAppearance
        Public ReadOnly Property Menu As New Utils.AppearanceObject
        Public ReadOnly Property MenuBar As New Utils.AppearanceObject
    End Class

    Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property MenuAppearance As New MenuAppearance
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property AutoSize As BarStaticItemSize
        Public Property TextAlignment As StringAlignment
        Public Property Width As Integer
    End Class

    Public Class BarEditItem
        Inherits BarItem

        Public Property Edit As XtraEditors.Repository.RepositoryItem
        Public Property AutoFillWidth As Boolean
    End Class

    Public Class BarListItem
        Inherits BarItem
    End Class

    Public Class BarToolbarsListItem
        Inherits BarItem
    End Class

    Public Class BarDockControl
        Inherits Control

        Public ReadOnly Property Appearance As New Utils.AppearanceObject
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property RepositoryItems As New List(Of XtraEditors.Repository.RepositoryItem)
        Public Property Form As Control
        Public Property Images As Object
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, so every bar, item and dock control set
        ''' between them stays as assigned. The real BarManager holds back its layout until EndInit
        ''' and then builds it.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
