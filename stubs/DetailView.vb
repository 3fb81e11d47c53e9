' Stand-in for the Resco DetailView control (Resco.Controls.DetailView), which no registry serves:
' a small Windows Forms version with only the members that frmConfigure uses.

Namespace Resco.Controls.DetailView

    Public Enum ItemBorder
        None
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs

        Public ReadOnly Property Name As String

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>A row of the view: a label and, beside it, the control that shows the item's text.</summary>
    Public Class Item
        Friend ReadOnly LabelControl As New System.Windows.Forms.Label
        Friend ReadOnly Editor As Control
        Private m_Name As String = ""

        Public Sub New()
            Editor = CreateEditor()
        End Sub

        ' A plain item shows its text and is not edited.
        Protected Overridable Function CreateEditor() As Control
            Return New System.Windows.Forms.Label
        End Function

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
                Editor.Name = value
            End Set
        End Property

        Public Property Label() As String
            Get
                Return LabelControl.Text
            End Get
            Set(ByVal value As String)
                LabelControl.Text = value
            End Set
        End Property

        Public WriteOnly Property LabelAlignment() As HorizontalAlignment
            Set(ByVal value As HorizontalAlignment)
                Select Case value
                    Case HorizontalAlignment.Center : LabelControl.TextAlign = ContentAlignment.MiddleCenter
                    Case HorizontalAlignment.Right : LabelControl.TextAlign = ContentAlignment.MiddleRight
                    Case Else : LabelControl.TextAlign = ContentAlignment.MiddleLeft
                End Select
            End Set
        End Property

        Public WriteOnly Property LabelFont() As Font
            Set(ByVal value As Font)
                LabelControl.Font = value
            End Set
        End Property

        Public WriteOnly Property TextFont() As Font
            Set(ByVal value As Font)
                Editor.Font = value
            End Set
        End Property

        Public Property Height() As Integer = 16

        Public Property ItemBorder() As ItemBorder

        Public WriteOnly Property Enabled() As Boolean
            Set(ByVal value As Boolean)
                Editor.Enabled = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return Editor.Text
            End Get
            Set(ByVal value As String)
                Editor.Text = value
            End Set
        End Property

        ''' <summary>Makes the item's editor the active control of its form, also before the form is shown.</summary>
        Public Sub SetFocus()
            Editor.FindForm().ActiveControl = Editor
        End Sub
    End Class

    Public Class ItemTextBox
        Inherits Item

        Protected Overrides Function CreateEditor() As Control
            Return New TextBox With {.AutoSize = False}
        End Function
    End Class

    ''' <summary>A link row; when Editable, its text is edited in a box masked with PasswordChar.</summary>
    Public Class ItemLink
        Inherits Item

        Protected Overrides Function CreateEditor() As Control
            Return New TextBox With {.AutoSize = False, .ReadOnly = True}
        End Function

        Public WriteOnly Property Editable() As Boolean
            Set(ByVal value As Boolean)
                CType(Editor, TextBox).ReadOnly = Not value
            End Set
        End Property

        Public WriteOnly Property PasswordChar() As Char
            Set(ByVal value As Char)
                CType(Editor, TextBox).PasswordChar = value
            End Set
        End Property
    End Class

    ''' <summary>A row whose text is chosen from StringData.</summary>
    Public Class ItemComboBox
        Inherits Item

        Protected Overrides Function CreateEditor() As Control
            Return New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        End Function

        Public WriteOnly Property StringData() As String()
            Set(ByVal value As String())
                CType(Editor, ComboBox).Items.Clear()
                CType(Editor, ComboBox).Items.AddRange(value)
            End Set
        End Property
    End Class

    Public Class ItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Item)

        Private ReadOnly m_Owner As DetailView

        Friend Sub New(ByVal owner As DetailView)
            m_Owner = owner
        End Sub

        ''' <summary>The item of that Name, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Item
            Get
                Return Me.FirstOrDefault(Function(found) found.Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal newItem As Item)
            MyBase.InsertItem(index, newItem)
            m_Owner.AddItemControls(newItem)
        End Sub
    End Class

    ''' <summary>Lays out its items top to bottom, each label LabelWidth wide with the item's editor beside it.</summary>
    Public Class DetailView
        Inherits Panel

        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)

        Public ReadOnly Property Items As New ItemCollection(Me)

        Public Property LabelWidth As Integer = 80

        Friend Sub AddItemControls(ByVal newItem As Item)
            Dim raise As EventHandler = Sub(sender, e) RaiseEvent ItemClick(Me, New ItemEventArgs(newItem.Name))
            AddHandler newItem.LabelControl.Click, raise
            AddHandler newItem.Editor.Click, raise
            Controls.Add(newItem.LabelControl)
            Controls.Add(newItem.Editor)
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim top As Integer = 0
            For Each row As Item In Items
                row.LabelControl.SetBounds(0, top, LabelWidth, row.Height)
                row.Editor.SetBounds(LabelWidth, top, Math.Max(0, ClientSize.Width - LabelWidth), row.Height)
                top += row.Height
            Next
        End Sub
    End Class

End Namespace
