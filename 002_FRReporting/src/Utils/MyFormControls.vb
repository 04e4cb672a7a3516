' Describes one form control as a security entry, made up of form, object type, object, item,
' level and a display description, and can store that entry in the SecurityObject table.
' Write_Object_to_DB first asks Objexists whether the stored procedure already knows the same
' form, type, object and item, and inserts only when it does not. Objexists opens and closes
' conn.scoDBConnection itself, and the insert then reopens the connection through conn. The key is
' drawn from the key table at write time, and the current Mitarbeiternr fills the audit fields.
Namespace Utils
Public Class MyFormControls
    Public MyControl As Object
    Public MyFormname As String
    Public MySecurityObjecttype As String 'Menu Button DataGrid etc,
    Public MySecurityObject As String
    Public MySecurityObjectItem As String
    Public MyDescription As String
    Public MyLevel As Integer
    Public Sub New(ByVal ctl As Object, ByVal Formname As String, ByVal securityobjecttype As String, ByVal Securityobject As String, ByVal SecurityObjectItem As String, Optional ByVal level As Integer = 0, Optional ByVal desc As String = "")
        Me.MyControl = ctl
        Me.MySecurityObjecttype = securityobjecttype
        Me.MyFormname = Formname
        Me.MySecurityObject = Securityobject
        Me.MySecurityObjectItem = SecurityObjectItem
        ' An empty desc falls back to the control's own text or name, so passing "" gives the same
        ' result as leaving the argument out.
        If desc = "" Then
            Me.MyDescription = Get_Description(ctl)
        Else
            Me.MyDescription = desc
        End If
        ' Menu captions carry "&" access-key markers, so "&Save" is stored as "Save". If the
        ' description is Nothing, Replace throws and the empty Catch leaves it as Nothing.
        Try
            Me.MyDescription = Me.MyDescription.Replace("&", "")
        Catch ex As Exception

        End Try

        Me.MyLevel = level
    End Sub
    ''' <summary>
    ''' ctl is late-bound, so Text and Name are resolved at run time. The type name is matched in
    ''' lower case: a ToolStripMenuItem gives "toolstripmenuitem" and yields its Text, while any
    ''' type not listed, such as a Button, yields its Name.
    ''' </summary>
    Private Function Get_Description(ByRef ctl As Object) As String
        Dim t As Type
        t = ctl.GetType()
        Select Case LCase(t.Name)
            Case "menustrip", "toolstripmenuitem", "toolstrip", "toolstripbutton", "contextmenustrip", "tabpage", "c1truedbgrid", "label"
                Get_Description = ctl.Text
            Case Else
                Get_Description = ctl.Name
        End Select
    End Function
    ''' <summary>
    ''' Returns without writing when the entry already exists. An exception from Objexists reaches
    ''' the caller before any key is drawn.
    ''' </summary>
    Public Function Write_Object_to_DB()
        If Objexists() Then
            Exit Function
        End If
        Dim security As New DB.clsSecurityObject
        Dim MyKey As New DB.clsMyKey_Tabelle
        MyKey.cpMainConnectionProvider = conn
        Dim SecurityNr As Integer
        Try
        ' The key is fetched before the insert connection is opened. If get_dbkey throws, the
        ' Finally still closes the connection and disposes both objects, and the exception goes on
        ' to the caller.
        SecurityNr = MyKey.get_dbkey("SecurityObject")
        security.cpMainConnectionProvider = conn
        conn.OpenConnection()
        security.iSecurityObjectNr = SecurityNr
        security.sSecurityForm = MyFormname
        security.sSecurityObjectType = MySecurityObjecttype 'Menu Button DataGrid CheckBox ContextMenue Toolbar
        security.sSecurityObject = MySecurityObject
        security.sSecurityObjectItem = MySecurityObjectItem
        security.bAktiv = True
        security.daErstellt_am = Now
        security.daMutiert_am = Now
        security.sSecurityObjectDescriotion = MyDescription
        security.iLevel = MyLevel
        security.iMutierer = Mitarbeiternr
        security.iMandantnr = Mitarbeiternr
        security.Insert()
        Finally
        conn.CloseConnection(True)
        security.Dispose()
        MyKey.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Opens and closes conn.scoDBConnection itself. Any exception is passed on to the caller, so
    ''' Write_Object_to_DB does not go on to insert.
    ''' </summary>
    Private Function Objexists() As Boolean
        Dim objCmd As New SqlClient.SqlCommand
        objCmd.CommandText = "dbo.[my_security_check_entry]"
        objCmd.CommandType = CommandType.StoredProcedure
        objCmd.Connection = conn.scoDBConnection
        Try
            objCmd.Parameters.Add(New SqlClient.SqlParameter("@form", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, MyFormname))
            objCmd.Parameters.Add(New SqlClient.SqlParameter("@objecttype", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, MySecurityObjecttype))
            objCmd.Parameters.Add(New SqlClient.SqlParameter("@object", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, MySecurityObject))
            objCmd.Parameters.Add(New SqlClient.SqlParameter("@objectitem", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, MySecurityObjectItem))
            objCmd.Parameters.Add(New SqlClient.SqlParameter("@objexists", SqlDbType.Int, 4, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, 0))
            objCmd.Connection.Open()
            objCmd.ExecuteNonQuery()
            ' The procedure reports matches through the output parameter, and any value above zero
            ' counts as an existing entry.
            If objCmd.Parameters("@objexists").Value > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        Finally
            objCmd.Connection.Close()
        End Try

    End Function

End Class
End Namespace
