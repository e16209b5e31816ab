''' <summary>
''' Shared, process-wide state and settings live here as public module fields, so every form reads
''' the same helpers, current user, configuration, port objects and time values without passing them
''' around. The object fields hold Nothing, and the Date fields hold their default, until some code
''' assigns them. Every field that has an initializer is a String. Those strings are date and number
''' format patterns, file-dialog filters, and column layouts that forms hand to their grid and
''' combo-box header builders.
''' </summary>
Module MdlMain
    Public P_ad As FuncEx.CAD
    ''' <summary>
    ''' Mfile stamps new and uploaded attachments with this value, so rows get whatever time was
    ''' last stored here, not the live clock.
    ''' </summary>
    Public P_nowtime As DateTime
    Public P_syscon As DataView
    Public P_SaleParam As CSaleParam '统一的总销售模块
    Public P_PortPrint As FuncEx.PortWork
    Public P_PortGx As FuncEx.PortWork
    Public P_PortGxE As CSalePort
    Public P_syspsw As String
    Public P_userinfo As UserClass
    Public P_sysconfig As SysConfig
    Public P_func As Func
    Public P_funDb As FuncEx.FunDb
    Public P_funMain As FuncEx.Main
    Public P_jxcstart As Date
    Public P_jxcend As Date
    Public P_ArrErr As ArrayList
    ''' <summary>
    ''' Standard .NET date and number format patterns; "00000" pads a number to five digits, so 42
    ''' becomes "00042".
    ''' </summary>
    Public P_DateFormat As String = "yyyy-MM-dd"
    Public P_TimeFormat As String = "HH:mm:ss"
    Public P_YearAndMonth As String = "yyyy-MM"
    Public P_memNoFormat As String = "00000"
    Public P_spsw As String = "YOUR_SALT_HERE" '加密用的随机数
    ''' <summary>
    ''' Grid layouts list columns separated by '#', and each column's fields are separated by '*',
    ''' starting with the data column name and its caption. Mfile builds its grid from a string in
    ''' this format.
    ''' </summary>
    Public P_linkmanHeaderstr As String = "d_no*编号*0*60*1*0*0#d_name*联系人*0*70*1*0*0#d_email*邮箱*0*100*1*0*0#d_tel*联系电话*0*100*1*1*0#d_fax*传真*0*60*1*1*0#d_work*负责工作*0*100*1*1*0#d_rem*备注*0*100*1*1*0#d_action*有效*1*40*1*1*0"
    Public P_pgHeaderstr As String = "d_no*编号*0*60*1*0*0#d_name*色卡名*0*70*1*0*0#d_price*价格*0*100*1*0*0#d_rem*备注*0*100*1*1*0#d_picbyte*主图片*2*50*1*1*0#d_action*有效*1*40*1*1*0"
    Public P_spHeaderstr As String = "d_no*编号*0*60*1*0*0#d_name*饰品名*0*70*1*0*0#d_price*价格*0*100*1*0*0#d_rem*备注*0*100*1*1*0#d_picbyte*主图片*2*50*1*1*0#d_action*有效*1*40*1*1*0"
    Public P_ddHeaderstr As String = "d_no*编号*0*60*1*0*0#d_name*大底材料*0*70*1*0*0#d_price*价格*0*100*1*0*0#d_class7*现有码段*0*100*1*1*0#d_class8*码差*0*100*1*1*0#d_class13name*模具权限*0*100*1*1*0#d_rem*备注*0*100*1*1*0#d_picbyte*主图片*2*50*1*1*0#d_action*有效*1*40*1*1*0"
    Public P_factoryHeaderstr As String = "d_no*编号*0*60*1*0*0#d_name*名称*0*100*1*0*0#"
    Public P_PicListHeaderstr As String = "d_pic*主图片*2*50*1*1*0"
    Public P_productpgHeaderstr As String = "d_materialno*编号*0*60*1*0*0#d_materialname*色卡名*0*70*1*0*0#d_price*价格*0*100*1*0*0#d_rem*备注*0*100*1*1*0#d_picbyte*主图片*2*50*1*1*0"
    ''' <summary>
    ''' Combo-box layouts separate columns with ',' and fields with '#', in the order caption, data
    ''' column, then numeric fields.
    ''' </summary>
    Public P_LcbHeader_Name As String = "名称#d_name#100#0#0"
    Public P_LcbHeader_NoName As String = "编号#d_no#60#0#0,名称#d_name#100#0#0"
    Public P_CbbHeader_client As String = "编号#D_no#30#0#0,名称#D_name#50#0#0"
    Public P_CbbHeader_count As String = "编号#D_no#30#0#0,名称#D_name#50#0#0"
    Public P_CbbHeader_jbr As String = "编号#D_no#30#0#0,姓名#D_name#50#0#0"
    Public P_CbbHeader_class As String = "名称#D_allname#50#0#0"
    Public P_CbbHeader_area As String = "编号#D_no#30#0#0,名称#D_allname#50#0#0"
    Public P_CbbHeader_droit As String = "名称#D_name#50#0#0"

    Public p_CbbHeader_pro As String = "产品类别#D_classname#50#0#0,产品编号#D_no#50#0#0,大底材料#D_solename#50#0#0,码段#D_yards#50#0#0"
    Public p_LcbHeader_pro As String = "商品编号#d_no#50#0#0,商品名称#d_name#50#0#0,条码#d_barcode#50#0#0"
    Public P_CbbHeader_color As String = "颜色#D_color#80#0#0"
    Public P_CbbHeader_cip As String = "公司名称#D_name#50#0#0"
    Public P_CbbHeader_spfactory As String = "编号#D_no#30#0#0,名称#D_name#50#0#0"
    Public P_CbbHeader_provider_pg As String = "单位编号#D_no#30#0#0,单位名称#D_name#50#0#0"
    Public P_CbbHeader_pg As String = "单位编号#D_companyno#30#0#0,单位名称#D_companyname#50#0#0,编号#D_no#30#0#0,姓名#D_name#50#0#0"
    Public P_PicExFilter As String = "图片(*.jpg)|*.jpg|图片(*.bmp)|*.bmp"

    Public P_proddHeaderstr As String = "大底编号#D_no#30#0#0"
    Public P_proClassHeaderstr As String = "编号#D_no#30#0#0,名称#D_name#50#0#0"
    Public P_CbbHeaderstr_sp As String = "编号#D_no#30#0#0,名称#D_name#50#0#0"
    ''' <summary>
    ''' Evaluated once, when the module is first used, from the folder the executable started in.
    ''' </summary>
    Public P_setupaddre As String = Application.StartupPath & "\isetup.dll" '更新程序路径
End Module
