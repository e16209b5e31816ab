''' <summary>
''' Serves as a launcher for nine child windows, one per button. The constructor builds the designer
''' controls first and then calls SetQx, so the buttons exist before their state is touched. SetQx
''' asks CPubSys.MyDB.IsTrans for a "look" right on one key per button and disables any button whose
''' check fails. Each click handler creates a new form instance and hands it, with this form's
''' MdiParent, to P_funDb.MdiOpenWin.
''' </summary>
Public Class Fmap_base
    ''' <summary>
    ''' SetQx must run after InitializeComponent, because the SimpleButton controls it disables are
    ''' only created there.
    ''' </summary>
    Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.SetQx()

    End Sub
    ''' <summary>
    ''' Each of the nine checks is independent. A button is only ever disabled here and never
    ''' re-enabled, so a passing check keeps whatever Enabled state the designer set.
    ''' </summary>
    Private Sub SetQx()
        Dim astr_xx_jsdm As String
        ' All nine checks share this one identifier string; only the second argument varies.
        astr_xx_jsdm = "A688A553-6380-49F0-85F1-F92A11375743"
        ' Button numbers do not follow key order; for example, SimpleButton3 is tied to
        ' "main_product_class2" and SimpleButton9 to "main_product". Keep the key and button pairs
        ' aligned with the matching click handlers.
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_product_class2", "look") Then
            SimpleButton3.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_jbr", "look") Then
            SimpleButton4.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_product", "look") Then
            SimpleButton9.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_company_class", "look") Then
            SimpleButton1.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_fin_xj", "look") Then
            SimpleButton6.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_store", "look") Then
            SimpleButton2.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_product_brand", "look") Then
            SimpleButton5.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_xj_item", "look") Then
            SimpleButton7.Enabled = False
        End If
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(astr_xx_jsdm, "main_company", "look") Then
            SimpleButton8.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Every click builds a fresh form instance.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton4.Click
        Dim ff As New Main_jbr
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton1.Click
        Dim ff As New Main_Company_Class
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton2_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton2.Click
        Dim ff As New Main_Store
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton3_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton3.Click
        Dim ff As New Main_Product_Class2
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton5_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton5.Click
        Dim ff As New Main_Product_brand
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton6_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton6.Click
        Dim ff As New Main_fin_xj
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton7_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton7.Click
        Dim ff As New Main_xj_item
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    Private Sub SimpleButton8_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton8.Click
        Dim ff As New Main_Company
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

    ''' <summary>
    ''' The form opened here matches the "main_product" key checked for this button in SetQx.
    ''' </summary>
    Private Sub SimpleButton9_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton9.Click
        Dim ff As New Main_Product
        P_funDb.MdiOpenWin(ff, Me.MdiParent)
    End Sub

End Class
