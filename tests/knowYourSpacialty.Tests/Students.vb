''' <summary>
''' New students, registered through register.aspx as a visitor would.
''' </summary>
Public Module Students
    Public Function NewUserName() As String
        Return "student" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    ''' <summary>
    ''' Registers a student of Cairo's first administration's first secondary school, with the given
    ''' specialty (a SurveyDmain.DomainID), and returns the signed-in browser.
    ''' </summary>
    Public Function Register(ByVal UserName As String, Optional ByVal Specialty As String = "1") As Browser
        Return New Browser().Open("register.aspx").
            Click("CobMudCode", "CobMudCode", "1").
            Click("CobIdaraCode", "CobIdaraCode", "1").
            Click("Submit2", "TxtName", "طالب " & UserName, "CobSchoolCode", "101", "TxtEMail", UserName & "@example.com",
                  "RbtSpecialEdu", Specialty, "TxtUserName", UserName, "TxtPassword", "secret", "TxtRe_EnterPassword", "secret")
    End Function
End Module
