' Stand-in for the maker's licence server, which cannot be reached from here. It confirms no key,
' so the program always runs as the trial.
Module LicenseServer
    Public Function ConfirmLicense(ByVal sLicense As String) As Boolean
        Return False
    End Function
End Module
