Imports System.Data.SQLite

''' <summary>Base-data shortcuts used by the document forms.</summary>
Public Class CPubMain

    ''' <summary>Quick add of a supplier (main_company d_type 0) from a document form.</summary>
    Public Class MainCompany
        ''' <summary>Raised with the new company's id after Add.</summary>
        Public Shared Event UpdateEvent(ByVal id As Guid)

        Public Shared Sub Add(ByVal name As String, ByVal usrId As String)
            Dim id As Guid = Guid.NewGuid()
            Using tr As SQLiteTransaction = PostCommon.Begin()
                If PostCommon.Scalar(tr, "select d_id from main_company where d_type=0 and d_name=@p0", name) IsNot Nothing Then
                    Throw New Exception("供应商【" & name & "】已经存在！")
                End If
                PostCommon.Exec(tr, "insert into main_company(d_id,d_name,d_type,d_enable,d_input,d_inputtime) values(@p0,@p1,0,1,@p2,datetime('now','localtime'))",
                                id, name, usrId.ToLowerInvariant())
                tr.Commit()
            End Using
            RaiseEvent UpdateEvent(id)
        End Sub
    End Class

End Class
