' The form's constructor runs designer setup, then sets a lowercase module id and replaces Dg_main
' with a new W_DataGrid that has a white background and no caption. SysConfig and UserClass are
' plain holders: every property reads or writes one backing field directly, with no checks,
' parsing or derived values. Whatever code fills them decides what the values mean and when they
' are valid. Neither class keeps related fields in step, so changing one value leaves the others
' as they were.
Imports Ini.Ini
Imports System.Data
Imports WRight
Imports MyCtl.MyPub

Public Class sys_main

    ''' <summary>
    ''' InitializeComponent must come first so the designer's setup is done before the lines below
    ''' run. Anything it set on P_mdlid or Dg_main is then overwritten here.
    ''' </summary>
    Public Sub New()
        '' 此调用是必需的。
        InitializeComponent()

        '' 在 InitializeComponent() 调用之后添加任何初始化。 
        Me.P_mdlid = "79071848-6642-49C0-B2D5-798B06D3989A".ToLower '当前模块的id
        ' A new grid instance is assigned, so any grid Dg_main held before is replaced. The next
        ' two lines style this new object only.
        Me.Dg_main = New MyCtl.W_DataGrid

        Me.Dg_main.BackgroundColor = Color.White '背景色
        Me.Dg_main.CaptionVisible = False
    End Sub
End Class
''' <summary>
''' Until assigned, each field keeps its language default. Strings are Nothing, Integers 0, Booleans
''' False, DateTimes DateTime.MinValue and the Guid is Guid.Empty.
''' </summary>
Public Class SysConfig
    Private _machine As String '机号
    Private _posid As Integer
    Private _banci As String
    Private _no As String
    Private _name As String

    ''' <summary>
    ''' An unset _start reads as DateTime.MinValue, so it cannot be told apart from a real value
    ''' equal to that date.
    ''' </summary>
    Private _start As DateTime

    Private _tel As String
    Private _fax As String
    Private _email As String
    Private _address As String

    Private _memAutoUpdate As Boolean
    Private _memAutoDown As Boolean

    ''' <summary>
    ''' This flag and _inputJbr are stored separately, and nothing here stops both from being True
    ''' or both False.
    ''' </summary>
    Private _inputDepart As Boolean '是否将经办人输入到部门
    Private _inputJbr As Boolean
    ''' <summary>
    ''' The _jxc fields are independent of each other. For example, setting P_jxcyear to 2 does not
    ''' change _jxcstart, _jxcend or _jxcdate.
    ''' </summary>
    Private _jxcLength As Integer
    ''' <summary>
    ''' This value is kept as a String, separate from the DateTime fields _jxcstart and _jxcend.
    ''' </summary>
    Private _jxcdate As String
    Private _jxcyear As Integer
    Private _jxcmonth As Integer
    Private _jxcstart As DateTime
    Private _jxcend As DateTime

    ''' <summary>
    ''' The format values are kept as raw strings, so an invalid pattern is only found where it is
    ''' later applied.
    ''' </summary>
    Private _dateformat As String
    Private _timeformat As String
    Private _ver As String
    ''' <summary>
    ''' The price settings are Strings, not numbers, and are stored exactly as given.
    ''' </summary>
    Private _buyprice As String
    Private _saleprice As String
    Private _numformat As String
    ''' <summary>
    ''' The default is 0 until the setter is called.
    ''' </summary>
    Private _numxs As Integer
    ''' <summary>
    ''' The default is Guid.Empty, which any reader must treat as "not set".
    ''' </summary>
    Private _xjaccount As Guid

    Public Property P_machine As String
        Get
            Return _machine
        End Get
        Set(value As String)
            _machine = value
        End Set
    End Property

    Public Property P_posid As Integer
        Get
            Return _posid
        End Get
        Set(value As Integer)
            _posid = value
        End Set
    End Property

    Public Property P_banci As String
        Get
            Return _banci
        End Get
        Set(value As String)
            _banci = value
        End Set
    End Property

    Public Property P_no As String
        Get
            Return _no
        End Get
        Set(value As String)
            _no = value
        End Set
    End Property
    Public Property P_name As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property
    Public Property P_start As DateTime
        Get
            Return _start
        End Get
        Set(value As DateTime)
            _start = value
        End Set
    End Property

    Public Property P_tel As String
        Get
            Return _tel
        End Get
        Set(value As String)
            _tel = value
        End Set
    End Property

    Public Property P_fax As String
        Get
            Return _fax
        End Get
        Set(value As String)
            _fax = value
        End Set
    End Property

    Public Property P_email As String
        Get
            Return _email
        End Get
        Set(value As String)
            _email = value
        End Set
    End Property
    Public Property P_address As String
        Get
            Return _address
        End Get
        Set(value As String)
            _address = value
        End Set
    End Property

    Public Property P_memAutoUpdate As Boolean
        Get
            Return _memAutoUpdate
        End Get
        Set(value As Boolean)
            _memAutoUpdate = value
        End Set
    End Property

    Public Property P_memAutoDown As Boolean
        Get
            Return _memAutoDown
        End Get
        Set(value As Boolean)
            _memAutoDown = value
        End Set
    End Property

    Public Property P_inputDepart As Boolean
        Get
            Return _inputDepart
        End Get
        Set(value As Boolean)
            _inputDepart = value
        End Set
    End Property

    Public Property P_inputJbr As Boolean
        Get
            Return _inputJbr
        End Get
        Set(value As Boolean)
            _inputJbr = value
        End Set
    End Property
    Public Property P_jxcLength As Integer
        Get
            Return _jxcLength
        End Get
        Set(value As Integer)
            _jxcLength = value
        End Set
    End Property

    Public Property P_jxcdate As String
        Get
            Return _jxcdate
        End Get
        Set(value As String)
            _jxcdate = value
        End Set
    End Property
    Public Property P_jxcyear As Integer
        Get
            Return _jxcyear
        End Get
        Set(value As Integer)
            _jxcyear = value
        End Set
    End Property
    Public Property P_jxcmonth As Integer
        Get
            Return _jxcmonth
        End Get
        Set(value As Integer)
            _jxcmonth = value
        End Set
    End Property
    Public Property P_jxcstart As DateTime
        Get
            Return _jxcstart
        End Get
        Set(value As DateTime)
            _jxcstart = value
        End Set
    End Property
    Public Property P_jxcend As DateTime
        Get
            Return _jxcend
        End Get
        Set(value As DateTime)
            _jxcend = value
        End Set
    End Property

    Public Property P_DateFormat As String
        Get
            Return _dateformat
        End Get
        Set(value As String)
            _dateformat = value
        End Set
    End Property
    Public Property P_timeformat As String
        Get
            Return _timeformat
        End Get

        Set(value As String)
            _timeformat = value
        End Set
    End Property
    Public Property P_ver As String
        Get
            Return _ver
        End Get
        Set(value As String)
            _ver = value
        End Set
    End Property

    Public Property P_buyprice As String
        Get
            Return _buyprice
        End Get
        Set(value As String)
            _buyprice = value
        End Set
    End Property

    Public Property P_saleprice As String
        Get
            Return _saleprice
        End Get
        Set(value As String)
            _saleprice = value
        End Set
    End Property

    Public Property P_numformat As String
        Get
            Return _numformat
        End Get
        Set(value As String)
            _numformat = value
        End Set
    End Property

    Public Property P_numxs As Integer
        Get
            Return _numxs
        End Get
        Set(value As Integer)
            _numxs = value
        End Set
    End Property
    Public Property P_xjaccount As Guid
        Get
            Return _xjaccount
        End Get
        Set(value As Guid)
            _xjaccount = value
        End Set
    End Property
End Class

''' <summary>
''' Unlike SysConfig, the string fields start as "" rather than Nothing, so reading UsrNo, UsrId or
''' UsrName before they are set gives an empty string.
''' </summary>
Public Class UserClass
    Private _usrno As String = ""
    Private _id As Guid
    Private _usrid As String = ""
    Private _usrname As String = ""

    ''' <summary>
    ''' _grpid is explicitly Nothing, and _areaqx and _dvqx are implicitly Nothing. Callers must
    ''' check for Nothing before reading Length or looping.
    ''' </summary>
    Private _grpid() As String = Nothing
    Private _areaqx() As String
    Private _dvqx As DataView

    Public Property UsrNo() As String
        Get
            Return Me._usrno
        End Get
        Set(ByVal value As String)
            Me._usrno = value
        End Set
    End Property
    Public Property Id() As Guid
        Get
            Return Me._id
        End Get
        Set(ByVal value As Guid)
            Me._id = value
        End Set
    End Property
    Public Property UsrId() As String
        Get
            Return Me._usrid
        End Get
        Set(ByVal value As String)
            Me._usrid = value
        End Set
    End Property
    Public Property UsrName() As String
        Get
            Return Me._usrname
        End Get
        Set(ByVal value As String)
            Me._usrname = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored array itself, so changing an element through GrpId changes
    ''' this user's data directly.
    ''' </summary>
    Public Property GrpId() As String()
        Get
            Return Me._grpid
        End Get
        Set(ByVal value As String())
            Me._grpid = value
        End Set
    End Property

    ''' <summary>
    ''' The same sharing applies here: the setter keeps the caller's array, so later edits to that
    ''' array show through AreaQx.
    ''' </summary>
    Public Property AreaQx() As String()
        Get
            Return Me._areaqx
        End Get
        Set(ByVal value As String())
            Me._areaqx = value
        End Set
    End Property
    ''' <summary>
    ''' The DataView is shared by reference, so a RowFilter or Sort set by one caller changes what
    ''' every other holder of DvQx sees.
    ''' </summary>
    Public Property DvQx() As DataView
        Get
            Return Me._dvqx
        End Get
        Set(ByVal value As DataView)
            Me._dvqx = value
        End Set
    End Property
End Class
