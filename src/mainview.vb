Option Strict On
Imports System.Drawing.Imaging
Imports System.Drawing.Graphics
''' <summary>
''' Main editor form. Shapes live in holder, which is 1-based; selectedshape 0 means nothing is
''' selected.
''' </summary>
Friend Class mainview
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub

    Public Enum actionEnum
        ActionNone
        ActionDrawShape
        ActionSelectShape
        ActionMovePoint
        ActionDeletePoint
        ActionInsertPoint
        ActionMoveShape
        ActionMoveOverlay
    End Enum
    ''' <summary>
    ''' Shared so other forms can read the current test overlay. Nothing means no overlay is drawn
    ''' or positioned.
    ''' </summary>
    Public Shared overlayObj As overlay = Nothing
#Region "Main"
    <STAThread()> Shared Sub Main()
        ' Create an instance of the Main Form,
        ' and make it the application's main window.
        System.Windows.Forms.Application.Run(New mainview)
    End Sub
#End Region

    ''' <summary>
    ''' Set in mainview_Load, so getMain returns Nothing until the form has loaded.
    ''' </summary>
    Private Shared mainform As mainview

    'export variables
    Private viewfilename As String
    Private showpoly As Boolean
    Private showname As Boolean
    ''' <summary>
    ''' While an overlay is dragged, this holds the offset from the mouse to the overlay origin.
    ''' </summary>
    Private startx As Short
    Private starty As Short
    Private endx As Short
    Private endy As Short
    Private lastshapenumber As Short
    Private linecolor As Color
    Private action As actionEnum
    Public viewname As String
    Public onloadscript As String
    Private imgfile As String
    ''' <summary>
    ''' Collection of shape objects with indices from 1. Shapes are drawn in insertion order.
    ''' </summary>
    Private holder As Collection
    Private lastshp As shape
    Private selectedshape As Short
    ''' <summary>
    ''' A 0-based vertex index in the selected shape, or -1 when no vertex is grabbed.
    ''' </summary>
    Private selectedvertex As Short
    Private selectRadius As Integer
    Private startdraw As Boolean
    Private _backBuffer As Bitmap
    Private _imgBuffer As Bitmap
    Private _backbuffergraph As Graphics
    Private _imgbuffergraph As Graphics
    Private screengraph As Graphics


#Region "Main View Properties"


    Public Shared ReadOnly Property getMain() As mainview
        Get
            Return mainform
        End Get
    End Property


#End Region


End Class
