' Stand-in for the DevExpress XtraEditors controls, on plain Windows Forms: only the members that BelraRa uses.
Namespace XtraEditors
    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property IconOptions As New FormIconOptions(Me)
    End Class

    Public Class FormIconOptions
        Private ReadOnly Owner As Form
        Private mImage As Image

        Friend Sub New(owner As Form)
            Me.Owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                Owner.Icon = Icon.FromHandle(New Bitmap(value).GetHicon())
            End Set
        End Property
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        ''' <summary>
        ''' Only stored in this stub; setting NoBorder changes nothing drawn, unlike DevExpress,
        ''' where it removes the editor's border.
        ''' </summary>
        Public Shadows Property BorderStyle As XtraEditors.Controls.BorderStyles

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Property Properties As New Repository.RepositoryItem
        Public Property MenuManager As Object
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Multiline = True
            ScrollBars = ScrollBars.Vertical
        End Sub
    End Class

    ''' <summary>A date typed or set as text; EditValue is Nothing while the text holds no date.</summary>
    Public Class DateEdit
        Inherits TextEdit
        Public Shadows ReadOnly Property Properties As New Repository.RepositoryItemDateEdit

        Public Property EditValue As Object
            Get
                Dim value As Date
                If Date.TryParse(Text, value) Then Return value
                Return Nothing
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", CDate(value).ToString())
            End Set
        End Property
    End Class

    ''' <summary>A drop-down list of the rows of Properties.DataSource, shown by DisplayMember; EditValue is the chosen row's ValueMember.</summary>
    Public Class LookUpEdit
        Inherits ComboBox
        Public ReadOnly Property Properties As New Repository.RepositoryItemLookUpEdit(Me)
        Public Property EnterMoveNextControl As Boolean
        Private mEditValue As Object

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Friend Sub FillRows()
            Items.Clear()
            DisplayMember = Properties.DisplayMember
            If Properties.DataSource IsNot Nothing Then
                ' Only a DataTable is taken in this stub; any other list set as DataSource fails
                ' this cast, unlike DevExpress, which binds any list.
                For Each row As DataRowView In CType(Properties.DataSource, DataTable).DefaultView
                    Items.Add(row)
                Next
            End If
            EditValue = mEditValue
        End Sub

        Public Property EditValue As Object
            Get
                If SelectedItem Is Nothing Then Return mEditValue
                Return CType(SelectedItem, DataRowView)(Properties.ValueMember)
            End Get
            Set(value As Object)
                mEditValue = value
                SelectedIndex = -1
                For Each row As DataRowView In Items
                    If Properties.ValueMember <> "" AndAlso row(Properties.ValueMember).ToString() = "" & value Then SelectedItem = row
                Next
            End Set
        End Property
    End Class
End Namespace

Namespace XtraEditors.Repository
    Public Class RepositoryItem
        Implements ISupportInitialize
        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItem
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItem
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItem
        Private ReadOnly Owner As LookUpEdit
        Private mDataSource As Object
        Private mValueMember As String = ""
        Private mDisplayMember As String = ""
        Public ReadOnly Property Columns As New List(Of Controls.LookUpColumnInfo)
        Public ReadOnly Property DisplayFormat As New Utils.FormatInfo
        Public ReadOnly Property EditFormat As New Utils.FormatInfo
        ''' <summary>
        ''' NullText is stored but never shown in this stub; an empty lookup shows nothing, unlike
        ''' DevExpress, which shows NullText.
        ''' </summary>
        Public Property NullText As String

        Friend Sub New(owner As LookUpEdit)
            Me.Owner = owner
        End Sub

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                Owner.FillRows()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return mValueMember
            End Get
            Set(value As String)
                mValueMember = value
                Owner.FillRows()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return mDisplayMember
            End Get
            Set(value As String)
                mDisplayMember = value
                Owner.FillRows()
            End Set
        End Property
    End Class
End Namespace

Namespace XtraEditors.Controls
    Public Enum BorderStyles
        NoBorder
    End Enum

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        Public Sub New(kind As ButtonPredefines)
        End Sub
    End Class

    Public Class LookUpColumnInfo
        ''' <summary>
        ''' The columns are ignored in this stub: the drop-down lists only the DisplayMember text,
        ''' unlike DevExpress's multi-column drop-down.
        ''' </summary>
        Public Sub New(fieldName As String, caption As String, ParamArray layout As Object())
        End Sub
    End Class
End Namespace

Namespace Utils
    Public Enum FormatType
        None
    End Enum

    Public Enum HorzAlignment
        [Default]
    End Enum

    Public Enum DefaultBoolean
        [Default]
    End Enum

    Public Class FormatInfo
        Public Property FormatString As String
    End Class
End Namespace

Namespace Data
    Public Enum ColumnSortOrder
        None
    End Enum
End Namespace
