Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Sign-in check and per-screen right lookup against users and cmenu_rights.
    ''' </summary>
    Public Class UserProfileBLL
        ''' <summary>The code of the user with this name and password; throws with a message for any other.</summary>
        Public Function ValidateUser(ByVal UserName As String, ByVal Password As String, ByVal ActiveOnly As Boolean) As String
            ' The name is compared case-insensitively and the password exactly. With ActiveOnly
            ' False, "NOT @p2" is true, so inactive users pass too. If several rows match, the
            ' first row's code is used.
            Dim code = Db.Scalar("SELECT us_code FROM users WHERE upper(usc_name) = upper(@p0) AND usc_password = @p1 AND (usc_active = 'Y' OR NOT @p2)",
                                 UserName, Password, ActiveOnly)
            ' This message is what the sign-in form and the accept check show.
            If code Is Nothing Then Throw New ApplicationException("Invalid user name or password")
            Return code.ToString()
        End Function

        Public Function GetUserRightsByUniqueid(ByVal UserCode As String, ByVal ModuleCode As String, ByVal UniqueId As String, ByVal HoCode As String) As UserRightsDto
            ' count(*) arrives as a boxed number. Process is True when the user holds at least one
            ' rights row for this module, unique id and hospital.
            Return New UserRightsDto With {.Process = Db.Scalar("SELECT count(*) FROM cmenu_rights WHERE cmenu_uscode = @p0 AND cmenu_module = @p1 AND cmenu_uniqueid = @p2 AND cmenu_hocode = @p3",
                                                                UserCode, ModuleCode, UniqueId, HoCode) > 0}
        End Function
    End Class

    Public Class MenuBLL
        ''' <summary>The rights (CMENU_UNIQUEID) the user holds in a module.</summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String, ByVal MenuType As String, ByVal ParentId As String) As DataTable
            ' One row per right the user holds in the module and hospital.
            Return Db.Table("SELECT cmenu_uniqueid FROM cmenu_rights WHERE cmenu_hocode = @p0 AND cmenu_uscode = @p1 AND cmenu_module = @p2", HoCode, UserCode, ModuleCode)
        End Function
    End Class

    Public Class PatientBLL
        Private Const Prefix As String = "P"
        Private Const Digits As Integer = 7

        ''' <summary>A patient number as typed ("123", "p123", "P0000123") in the stored form "P0000123".</summary>
        Public Function PatientNumberConvert(ByVal PatientNo As String) As String
            ' For " p123 ": typed is "P123", number is "123", and the result is "P0000123".
            Dim typed = PatientNo.Trim().ToUpper()
            Dim number = If(typed.StartsWith(Prefix), typed.Substring(Prefix.Length), typed)
            ' Empty, too-long or non-digit input comes back as typed. "P" alone stays "P", and
            ' "12345678" stays "12345678".
            If number.Length = 0 OrElse number.Length > Digits OrElse Not number.All(AddressOf Char.IsDigit) Then Return typed
            Return Prefix & number.PadLeft(Digits, "0"c)
        End Function
    End Class

    Public Class HospitalBLL
        Public Function Retrieve(ByVal Criteria As Criteria) As List(Of HospitalDto)
            ' One HospitalDto per hospital, in code order. CentralHospital is True only where
            ' mhc_central is "Y".
            Return (From r As DataRow In Db.Table("SELECT mhc_central FROM multihospital ORDER BY mh_code").Rows
                    Select New HospitalDto With {.CentralHospital = r("mhc_central") = "Y"}).ToList()
        End Function

        Public Function RetrieveAsDt() As DataTable
            Return Db.Table("SELECT mh_code AS hospitalcode, mhc_desc AS hospitalname FROM multihospital ORDER BY mh_code")
        End Function
    End Class

    Public Class MultiHospitalBLL
        Public Function RetrieveAsDt() As DataTable
            Return Db.Table("SELECT mh_code, mhc_desc AS multihospitalname, mhc_active AS active FROM multihospital ORDER BY mh_code")
        End Function
    End Class
End Namespace
