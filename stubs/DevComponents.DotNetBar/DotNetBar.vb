' Stand-in for DevComponents DotNetBar (paid control suite): plain WinForms controls with the members
' 011's FavEdit sets. ButtonX shows its SubItems in a drop-down menu from its right edge; ComboTree is a
' combo box listing its tree's nodes (indented) and giving the picked one as SelectedNode.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar
    Public Enum eCornerType
        [Default]
        Square
        Rounded
        Diagonal
    End Enum
    Public Enum eDotNetBarStyle
        OfficeXP
        Office2003
        Office2007
        StyleManagerControlled
    End Enum
    Public Enum eStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Metro
    End Enum
    Public Enum eStyleBorderType
        None
        Solid
        Dash
    End Enum

    Public Class BaseItem
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property GlobalItem As Boolean
        Public Event Click As EventHandler
        Public Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem
    End Class

    Public Class ButtonX
        Inherits Button
        Public ReadOnly Property SubItems As New SubItemsCollection
        Public Property Style As eDotNetBarStyle
        Public Property PulseSpeed As Integer
        Public Property SubItemsExpandWidth As Integer
        Public Property FocusCuesEnabled As Boolean
        Public Property ColorTable As Integer

        Protected Overrides Sub OnClick(e As EventArgs)
            Dim p = PointToClient(Cursor.Position)
            If SubItems.Count > 0 AndAlso p.X >= Width - Math.Max(SubItemsExpandWidth, 1) Then
                Dim menu As New ContextMenuStrip
                For Each it In SubItems
                    Dim item = it
                    menu.Items.Add(it.Text, Nothing, Sub() item.RaiseClick())
                Next
                menu.Show(Me, New Point(0, Height))
            Else
                MyBase.OnClick(e)
            End If
        End Sub
    End Class

    Public Class SubItemsCollection
        Inherits List(Of BaseItem)
    End Class

    Public Class ElementStyle
        Inherits Component
        Public Property [Class] As String
        Public Property Name As String
        Public Property Description As String
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorGradientAngle As Integer
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property BorderColor As Color
        Public Property CornerDiameter As Integer
        Public Property CornerType As eCornerType
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property TextColor As Color
    End Class

    Public Class StyleManager
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public Property ManagerStyle As eStyle
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class

    Public Class InputButtonSettings
        Public Property Tooltip As String
        Public Property Visible As Boolean
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Structure MetroColorGeneratorParameters
        Public Sub New(canvasColor As Color, baseColor As Color)
            Me.CanvasColor = canvasColor : Me.BaseColor = baseColor
        End Sub
        Public Property CanvasColor As Color
        Public Property BaseColor As Color
    End Structure
End Namespace

Namespace DevComponents.DotNetBar.Controls
    Public Class ComboTree
        Inherits ComboBox
        Private mSelected As AdvTree.Node
        Private ReadOnly mShown As New List(Of AdvTree.Node)
        Public ReadOnly Property Nodes As New AdvTree.NodeCollection
        Public Property ImageList As ImageList
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonClear As New InputButtonSettings
        Public ReadOnly Property ButtonCustom As New InputButtonSettings
        Public ReadOnly Property ButtonCustom2 As New InputButtonSettings
        Public ReadOnly Property ButtonDropDown As New InputButtonSettings
        Public Property ColumnsVisible As Boolean
        Public Property FocusHighlightColor As Color
        Public Property FocusHighlightEnabled As Boolean
        Public Property GroupNodeStyle As ElementStyle
        Public Property Style As eDotNetBarStyle

        Public Property SelectedNode As AdvTree.Node
            Get
                Return mSelected
            End Get
            Set(value As AdvTree.Node)
                mSelected = value
                Text = If(value Is Nothing, "", value.Text)
            End Set
        End Property

        ' The text shown is the picked node's.
        Public Overrides Property Text As String
            Get
                Return If(mSelected Is Nothing, MyBase.Text, mSelected.Text)
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property

        Protected Overrides Sub OnDropDown(e As EventArgs)
            Items.Clear() : mShown.Clear()
            AddNodes(Nodes, 0)
            MyBase.OnDropDown(e)
        End Sub

        Private Sub AddNodes(list As AdvTree.NodeCollection, level As Integer)
            For Each n In list
                mShown.Add(n)
                Items.Add(New String(" "c, level * 2) & n.Text)
                AddNodes(n.Nodes, level + 1)
            Next
        End Sub

        Protected Overrides Sub OnSelectionChangeCommitted(e As EventArgs)
            If SelectedIndex >= 0 AndAlso SelectedIndex < mShown.Count Then
                Dim n = mShown(SelectedIndex)
                BeginInvoke(New MethodInvoker(Sub() SelectedNode = n))
            End If
            MyBase.OnSelectionChangeCommitted(e)
        End Sub
    End Class
End Namespace

Namespace DevComponents.AdvTree
    Public Class Node
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Text As String
        Public Property Name As String
        Public Property Tag As Object
        Public Property ImageIndex As Integer = -1
        Public Property Expanded As Boolean
        Public Property NodesIndent As Integer
        Public ReadOnly Property Nodes As New NodeCollection
        Public Sub ExpandAll()
            Expanded = True
            For Each n In Nodes
                n.ExpandAll()
            Next
        End Sub
    End Class

    Public Class NodeCollection
        Inherits List(Of Node)
    End Class
End Namespace
