''' <summary>Licence levels of features; a lower value ranks higher.</summary>
Public Enum enumLevel
    All = 0
    Standard = 1
    Registered = 2
    Editor = 3
    FullOpen = 4
    STUDENT_EDU = 5
End Enum

''' <summary>
''' The licence check: a machine is licensed only when the licence server says it is activated for
''' the customer's e-mail. Anything else, a refusal, no e-mail or no answer, is the expired trial.
''' </summary>
Public Class LicenseMgr

    ''' <summary>Licensed states lie below eLicExpired, unlicensed ones at or above it.</summary>
    Public Enum eLicenseLevel
        eLicFull = 0
        eLicTrial = 1
        eLicExpired = 2
        eLicInvalid = 3
    End Enum

    ''' <summary>Asks the server and sets LicenseForm.LicenseLevel and LicLevel from its answer.</summary>
    Public Shared Function CheckLicense(ByVal email As String) As eLicenseLevel
        Dim level As eLicenseLevel = eLicenseLevel.eLicExpired
        Try
            If Not String.IsNullOrEmpty(email) Then
                Dim answer As String = New UploadWebService.MG_Status().IsActivated(My.Resources.datGUID, Environment.MachineName, email)
                If String.Equals(answer, "TRUE", StringComparison.OrdinalIgnoreCase) Then level = eLicenseLevel.eLicFull
            End If
        Catch ex As Exception
            clsLogger.Instance("").LogError(ex)
        End Try
        LicenseForm.SetLevel(level)
        LicLevel = If(level < eLicenseLevel.eLicExpired, enumLevel.All, enumLevel.Editor)
        Return level
    End Function

End Class
