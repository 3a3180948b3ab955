''' <summary>
''' Texts, captions and font names of the registration dialog.
''' </summary>
Friend NotInheritable Class Strings
    ' Replaces an apostrophe in what is sent to the licence server.
    Friend Const SKY_SE_S As String = "|666665|"
    Friend Const SKY_TAHOMA As String = "Tahoma"
    ''' <summary>
    ''' Holds the same text as SKY_TAHOMA. The two are separate constants, so editing one leaves the
    ''' other as it was.
    ''' </summary>
    Friend Const SKY_TAHOMA_S As String = "Tahoma"
    Friend Const SKY_ARIAL As String = "Arial"
    Friend Const SKYN_REGISTER As String = "Register"
    Friend Const SKYN_START_TRIAL As String = "Start Trial"
    Friend Const SKYN_EXIT As String = "Close"
    Friend Const SKYN_USERNAME As String = "User Name"
    Friend Const SKYN_LICENSE_KEY As String = "License Key"
    Friend Const SKYN_EXIT_CONFIRM As String = "Exit"
    ''' <summary>
    ''' LicCloseClick asks this as a Yes/No question under SKYN_EXIT_CONFIRM. Yes ends the process
    ''' at once with exit code -1.
    ''' </summary>
    Friend Const SKYN_UR_TRIAL_WILL_B_LOST As String = "Your trial will be lost if you exit now. Do you want to exit?"
    ''' <summary>
    ''' RegisterButtonClick shows this when the user text is not exactly 36 characters or the
    ''' license key has 3 or fewer. In that case nothing is sent.
    ''' </summary>
    Friend Const SKYN_INV_NAM_OR_LI As String = "Invalid user name or license key."
    Friend Const SKYN_LIC_ERR As String = "License Error"
    ''' <summary>
    ''' Same text as SKYN_LIC_ERR. LicenseStatus uses this one as the caption for status 232 and
    ''' SKYN_LIC_ERR for its other errors.
    ''' </summary>
    Friend Const SKYNLIC_ERROR As String = "License Error"
    Friend Const SKYN_TRI_IS_ENDED As String = "Trial Ended"
    ''' <summary>
    ''' Shown for status 200. After it the dialog closes itself rather than the whole program
    ''' exiting.
    ''' </summary>
    Friend Const SKYN_YUR_TRI_HS_EXI_CLI_OKA As String = "Your trial has expired. Click OK to close."
    Friend Const SKYN_RECEIVED_FROM_FENRIRIO As String = "Received from the license server"
    Friend Const SKYN_YO_HAV_SUCC_ENDED_THE_T As String = "You have successfully entered the trial."
    ''' <summary>
    ''' After this message, for status 213, all three buttons are enabled again.
    ''' </summary>
    Friend Const SKYN_YO_HAV_SUCC_ENDED_THE_R As String = "You have successfully entered the registration."
    Friend Const SKYN_YO_MUST_ENST_UR_LIC_ERFO As String = "The license could not be started. You must enter your license again."
    Friend Const SKYN_YOO_MUST_ENST_UR_LIC_ERF As String = "The license could not be ended. You must enter your license again."
    ''' <summary>
    ''' Shown for status 222. It is the one error after which the dialog stays open, with the arrow
    ''' cursor and all three buttons restored.
    ''' </summary>
    Friend Const SKYN_YO_NIC_VER_FR_LIC_ERFOO As String = "Your license is not for this version."
    Friend Const SKYN_YO_HAV_INV_LIC_LIC_ERFO As String = "You have an invalid license."
    Friend Const SKYN_YO_HAV_COR_LIC As String = "You have a corrupt license."
    Friend Const SKYN_INV_LICEN As String = "Invalid license."
    Friend Const SKYN_ALREADY_USED_TRIAL_CAP As String = "Trial Already Used"
    Friend Const SKYN_YOU_ARE_AL_READ_HAV_ENDE As String = "You have already used your trial."
    Friend Const SKY_LIC_NON_VALID As String = "License Not Valid"
    Friend Const SKYN_ARE_NOT_LIC_TO_US_THIS_L As String = "You are not licensed to use this software at this location."
    Friend Const SKY_LIC_INVALID As String = "License Invalid"
    ''' <summary>
    ''' For status 264, this message and SKY_YOU_ARE_ALR_LIC_ENDE are shown one after the other
    ''' before the dialog closes.
    ''' </summary>
    Friend Const SKYN_INV_LIC_FROM_WEB As String = "The license server reports an invalid license."
    Friend Const SKY_LIC_ENDED As String = "License Ended"
    Friend Const SKY_YOU_ARE_ALR_LIC_ENDE As String = "Your license has already ended."
End Class

Namespace Global.FenriRio.Net.Common

    ''' <summary>
    ''' The status codes that Lic.LicStatus carries: the first three characters of the licence
    ''' server's answer.
    ''' </summary>
    Friend Module LicenseStatusCodes
        ''' <summary>
        ''' LicTimerTick converts the status with Convert.ToInt32. "000" to "004" give 0 to 4 and
        ''' leave the timer polling, while every code from 200 up stops it after its tick.
        ''' </summary>
        Friend Const SKLN_00_Connected As String = "000"
        Friend Const SKLN_01_Sending As String = "001"
        Friend Const SKLN_02_Recieving As String = "002"
        ''' <summary>
        ''' 003 and 004 still call Application.Exit, even though their values would let polling go
        ''' on.
        ''' </summary>
        Friend Const SKLN_03_SendStart As String = "003"
        Friend Const SKLN_04_SendEnd As String = "004"
        Friend Const SKLN_200_LicValid As String = "200"
        Friend Const SKLN_201_TrialStart As String = "201"
        Friend Const SKLN_202_TrialEnd As String = "202"
        ''' <summary>
        ''' 203, 212, 231, 260 and 262 match an empty Case in LicenseStatus. Nothing is shown for
        ''' them, yet as numbers above 100 they still stop the timer.
        ''' </summary>
        Friend Const SKLN_203_TrialLic As String = "203"
        Friend Const SKLN_204_TrialValid As String = "204"
        Friend Const SKLN_210_LicStart As String = "210"
        Friend Const SKLN_211_LicEnd As String = "211"
        Friend Const SKLN_212_LicReg As String = "212"
        Friend Const SKLN_213_LicValid As String = "213"
        Friend Const SKLN_220_LicCantStart As String = "220"
        Friend Const SKLN_221_LicCantEnd As String = "221"
        Friend Const SKLN_222_LicInvalidVer As String = "222"
        Friend Const SKLN_223_LicInvLic As String = "223"
        Friend Const SKLN_230_LicCorrupt As String = "230"
        Friend Const SKLN_231_LicEmpty As String = "231"
        Friend Const SKLN_232_LicNonValid As String = "232"
        Friend Const SKLN_260_test1 As String = "260"
        Friend Const SKLN_261_test1 As String = "261"
        Friend Const SKLN_262_noRecord As String = "262"
        Friend Const SKLN_263_nonValid As String = "263"
        Friend Const SKLN_264_checkOK As String = "264"
    End Module

End Namespace
