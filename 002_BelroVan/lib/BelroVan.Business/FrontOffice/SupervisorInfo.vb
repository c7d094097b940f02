Imports BelroVan.Business.Globals

''' <summary>
''' The information screen's internal mail between employees (SupervisorInternalMail), the
''' vendors' rolodex by department and category (SupervisorRolodex, SupervisorRolodexCategory)
''' and the hotel log book (SupervisorHotelLogBook). The tables are saved with UpdateDataTable.
''' </summary>
Partial Public NotInheritable Class Supervisor

    Private Const MAIL_COLUMNS As String = "SELECT SupervisorInternalMailID, DateSent, ToID, FromID, Message, DateRead, ToDeleted, FromDeleted FROM SupervisorInternalMail "

    ''' <summary>The employee's unread mail, newest first.</summary>
    Public Shared Function GetSupervisorNewMail(ByVal iEmployeeID As Integer) As DataTable
        Return QueryDT(MAIL_COLUMNS & "WHERE ToID = @E AND DateRead IS NULL AND ToDeleted = 0 ORDER BY DateSent DESC", "SupervisorInternalMail", P("@E", iEmployeeID))
    End Function

    ''' <summary>The employee's mail already read, newest first.</summary>
    Public Shared Function GetSupervisorOldMail(ByVal iEmployeeID As Integer) As DataTable
        Return QueryDT(MAIL_COLUMNS & "WHERE ToID = @E AND DateRead IS NOT NULL AND ToDeleted = 0 ORDER BY DateSent DESC", "SupervisorInternalMail", P("@E", iEmployeeID))
    End Function

    ''' <summary>The mail the employee sent, newest first.</summary>
    Public Shared Function GetSupervisorMailSent(ByVal iEmployeeID As Integer) As DataTable
        Return QueryDT(MAIL_COLUMNS & "WHERE FromID = @E AND FromDeleted = 0 ORDER BY DateSent DESC", "SupervisorInternalMail", P("@E", iEmployeeID))
    End Function

    ''' <summary>One mail.</summary>
    Public Shared Function GetSupervisorSelectedMail(ByVal iMailID As Integer) As DataTable
        Return QueryDT(MAIL_COLUMNS & "WHERE SupervisorInternalMailID = @ID", "SupervisorInternalMail", P("@ID", iMailID))
    End Function

    ''' <summary>
    ''' Removes a mail from the logged-in employee's lists: from the inbox of its receiver and the
    ''' sent mail of its sender. The mail is deleted once both have removed it.
    ''' </summary>
    Public Shared Sub DeleteSupervisorMail(ByVal iMailID As Integer)
        Dim iEmp As Integer = VM_EmpLogIn.EmployeeID
        Exec("UPDATE SupervisorInternalMail SET ToDeleted = CASE WHEN ToID = @E THEN 1 ELSE ToDeleted END, " &
             "FromDeleted = CASE WHEN FromID = @E THEN 1 ELSE FromDeleted END WHERE SupervisorInternalMailID = @ID", P("@E", iEmp), P("@ID", iMailID))
        Exec("DELETE FROM SupervisorInternalMail WHERE SupervisorInternalMailID = @ID AND ToDeleted = 1 AND FromDeleted = 1", P("@ID", iMailID))
    End Sub

    ''' <summary>
    ''' The vendors of a department and category (-1 for all): RolodexID, CategoryID, DeptID, then
    ''' the department, the category, the vendor, the contact and the phone.
    ''' </summary>
    Public Shared Function GetSupervisorRolodex(ByVal iDeptID As Object, ByVal iCategoryID As Object) As DataTable
        Dim iDept As Integer = If(iDeptID Is Nothing OrElse IsDBNull(iDeptID), -1, CInt(iDeptID))
        Dim iCat As Integer = If(iCategoryID Is Nothing OrElse IsDBNull(iCategoryID), -1, CInt(iCategoryID))
        Return QueryDT("SELECT R.RolodexID, R.CategoryID, C.DeptID, D.Description AS Dept, C.Description AS Category, R.VendorName, " &
                       "LTRIM(RTRIM(ISNULL(R.ContactFName, '') + ' ' + ISNULL(R.ContactLName, ''))) AS Contact, LTRIM(RTRIM(ISNULL(R.AreaCode, '') + ' ' + ISNULL(R.Telephone, ''))) AS Phone " &
                       "FROM SupervisorRolodex R LEFT JOIN SupervisorRolodexCategory C ON C.CategoryID = R.CategoryID LEFT JOIN Department D ON D.DeptID = C.DeptID " &
                       "WHERE (@Dept = -1 OR C.DeptID = @Dept) AND (@Cat = -1 OR R.CategoryID = @Cat) ORDER BY R.VendorName", "SupervisorRolodex",
                       P("@Dept", iDept), P("@Cat", iCat))
    End Function

    ''' <summary>One vendor of the rolodex (none for 0, to add one), to edit and save with UpdateDataTable.</summary>
    Public Shared Function GetSupervisorRolodexByID(ByVal iRolodexID As Integer) As DataTable
        Return QueryDT("SELECT * FROM SupervisorRolodex WHERE RolodexID = @ID", "SupervisorRolodex", P("@ID", iRolodexID))
    End Function

    Public Shared Sub DeleteRolodexEntry(ByVal iRolodexID As Integer)
        Exec("DELETE FROM SupervisorRolodex WHERE RolodexID = @ID", P("@ID", iRolodexID))
    End Sub

    ''' <summary>The rolodex categories (CategoryID, DeptID, Description) of a department (0 all), to edit and save with UpdateDataSet.</summary>
    Public Shared Function GetSupervisorRolodexCategory(ByVal iDeptID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT CategoryID, DeptID, Description FROM SupervisorRolodexCategory WHERE @Dept = 0 OR DeptID = @Dept ORDER BY Description",
                              "SupervisorRolodexCategory", P("@Dept", iDeptID)))
        Return ds
    End Function

    ''' <summary>Every rolodex category.</summary>
    Public Shared Function GetSupervisorRolodexCategoryDT() As DataTable
        Return GetSupervisorRolodexCategory(0).Tables(0)
    End Function

    ''' <summary>How many vendors are filed under the category.</summary>
    Public Shared Function RolodexCategoryUsageCount(ByVal iCategoryID As Object) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM SupervisorRolodex WHERE CategoryID = @Cat", P("@Cat", iCategoryID))
    End Function

    ''' <summary>
    ''' The log book entries of a day for a department (-1 all): the ID, the date and time, who
    ''' wrote it (EnteredByID), the department and the comment.
    ''' </summary>
    Public Shared Function GetSupervisorHotelLogBook(ByVal sDate As Object, ByVal iDeptID As Object) As DataTable
        Dim d As Date = If(IsDate(sDate), CDate(sDate), Utility.AccountingTimeStamp())
        Dim iDept As Integer = If(iDeptID Is Nothing OrElse IsDBNull(iDeptID), -1, CInt(iDeptID))
        Return QueryDT("SELECT HotelLogBookID, PostedDate, EnteredByID, DeptID, Comments FROM SupervisorHotelLogBook " &
                       "WHERE CONVERT(date, PostedDate) = CONVERT(date, @D) AND (@Dept = -1 OR DeptID = @Dept) ORDER BY PostedDate DESC", "SupervisorHotelLogBook",
                       P("@D", SqlDate(d)), P("@Dept", iDept))
    End Function

End Class
