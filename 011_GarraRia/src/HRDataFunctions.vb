' Classifies configuration parameters into single-letter type codes, keyed by a module code and a
' parameter identifier. Both keys are normalised first. A two-level Select Case then picks the
' code: the outer level chooses the module and the inner level lists the identifiers known to that
' module. Any pair not listed, including an unknown module, keeps the default "S". The same
' identifier can therefore classify differently depending on which module it is asked about.
Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports System.Web.HttpUtility
Imports System.DirectoryServices.Protocols
Imports System.DirectoryServices
Imports System.Net.Mail
Imports System.Xml.XPath
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Module HRDataFunctions

#Region "Code-Type Functions"

#Region "Parameter Type Function"
    ''' <summary>
    ''' Both arguments are ByVal, so the trimming and upper-casing below change only local copies,
    ''' never the caller's strings.
    ''' </summary>
    Private Function gfncParameterType(ByVal strModule As String, ByVal strPARAM_ID As String) As String

        ' This fallback code is returned whenever no Case below matches; for example, module "PNL"
        ' with identifier "YEAR" returns "S", because YEAR is listed only under PAY.
        Dim strParamType As String = "S"

        ' Normalising first makes matching ignore case and surrounding spaces, so " pay " and
        ' "year" become "PAY" and "YEAR" and give "I"; a Nothing argument becomes an empty string
        ' and falls through to the default.
        strModule = UCase(Trim(strModule))
        strPARAM_ID = UCase(Trim(strPARAM_ID))

        ' No inner Select has a Case Else, so an identifier missing from its module's lists leaves
        ' the default in place.
        Select Case strModule

            Case "ADM"
                '="ADMIN" Command Settings Set
                Select Case strPARAM_ID
                    ' ADM yields only "B" for these flag-style settings and "I" for the next
                    ' group; every other ADM identifier stays "S".
                    Case "ADCASE", "APPMODADM", "APPMODPAY", "APPMODPNL", "APPMODQL", "MNTAUDIT", "QAS"
                        '"A "=ADMIN Access Level = Browse=0, Full=1
                        strParamType = "B"
                    Case "ADRES_ID", "EVENT", "HIGHLIGHT", "NOTE_ID", "UDF_ID"
                        '"A "=ADMIN Access Level (AutoNum)=0,Browse=1,Full=2
                        strParamType = "I"
                End Select

            Case "PAY"
                '="PAY " Command Settings Set
                Select Case strPARAM_ID
                    ' BANKADD and COMPADD are the only identifiers mapped to "A" anywhere in this
                    ' function.
                    Case "BANKADD", "COMPADD"
                        '"A "=ADMIN Access Level = Browse=0, Full=1, White List=2
                        strParamType = "A"
                    Case "AMDDEFRATE", "AMDDUR", "AUTOCLMPRT", "AUTOCONPRT", _
                         "AUTOCONT", "AUTOUPD", "CLAIMNOPRT", _
                         "CONCOM", "CONTCLASH", "CONTOVBUD", "GENLINK", _
                         "IGNORECAL", "JOBLINK", "MESSAGING", "NIPENALSO", "OSPCURYEAR", _
                         "OSPPRVYEAR", "OSPROLYEAR", "PAYAUDBAL", "PAYCONBAL", "PAYDEDBAL", _
                         "PAYEMPSUM", "PAYJOBBAL", "PAYROLCALC", "PAYROLLOCK", "PAYSTATBAL", _
                         "PERSLINK", "PRIMARYTUT", "REGCHECK", "SSPDEDUCT", _
                         "SSPQFRI", "SSPQMON", "SSPQSAT", "SSPQSUN", "SSPQTHU", _
                         "SSPQTUE", "SSPQWED", "TAXSUPREB", "USEAOSDEPT", "USEAOSGEN", _
                         "USECONRATE", "USESESSCON"
                        '"B "=PAY Access Level = Browse=0, Update=1
                        strParamType = "B"
                    Case "WEEK1START", "YEAREND", "YEARSTART"
                        '"D "=PAY Date Value
                        strParamType = "D"
                    Case "AUDITID", "BATCHID", "CLAIMPRTID", _
                         "COINMIN", "COINMINNUM", "COINROUND", _
                         "CONTPRTID", "CONTRACTID", "INPUTSEQ", "MAXHOURS", "MAXWEEKS", _
                         "PERIOD", "RESTOL", "SAPTOTWK", _
                         "SAPUPPERWK", "SLIPINDENT", "SMPTOTWK", "SMPUPPERWK", _
                         "SPPTOTWK", "SPPUPPERWK", "SSPLINKPRD", _
                         "SSPMAXWEEK", "SSPWAITDAY", "TOTPERIODS", "TPAREF", "YEAR"
                        '"I "=PAY Autonumber
                        strParamType = "I"
                    Case "TEXTCLAIM", "TEXTCONT"
                        '"N "=PAY Processed Payroll, Notes, Update
                        strParamType = "N"
                    Case "CLASS1A", "CONTEMPNI", _
                         "NI_AUEL_EE", "NI_AUEL_ER", "NICO_C_EE", "NICO_C_ER", "NICO_D_EE", _
                         "NICO_D_ER", "NICO_E_EE", "NICO_E_ER", "NICO_F_EE", "NICO_F_ER", _
                         "NICO_G_EE", "NICO_G_ER", "NICO_L_EE", "NICO_L_ER", "NICO_S_EE", _
                         "NICO_S_ER", "NIEEET", "NIET", "NILEL", "NINCO_A_EE", _
                         "NINCO_A_ER", "NINCO_B_EE", "NINCO_B_ER", "NINCO_C_EE", "NINCO_C_ER", _
                         "NINCO_J_EE", "NINCO_J_ER", "NIUEL", _
                         "SAPLOWERRT", "SAPQUALAWP", "SAPUPPERPT", "SLRRATE", "SLRTHRESH", _
                         "SMPLOWERRT", "SMPQUALAWP", "SMPUPPERPT", "SPPLOWERRT", "SPPQUALAWP", _
                         "SPPUPPERPT", "SSPRATE", "TAXBRATE", "TAXREBMAX", "TAXREGLIM", _
                         "TAXUPRATE"
                        '"V "=PAY Annualised Amount
                        strParamType = "V"
                    ' "X" is produced only for these two PAY identifiers.
                    Case "SESSACT", "SESSCONT"
                        '"X "=EA_SESSION
                        strParamType = "X"
                End Select

            ' PNL recognises just DRYLSTREV and EMPIDLEN, and both reuse codes that PAY also
            ' produces, "D" and "I".
            Case "PNL"
                '="PNL " Command Settings Set
                Select Case strPARAM_ID
                    Case "DRYLSTREV"
                        '"D "=PAY Date Value
                        strParamType = "D"
                    Case "EMPIDLEN"
                        '"I "=PAY Autonumber
                        strParamType = "I"
                End Select

        End Select

        '--- and return the function value
        gfncParameterType = strParamType

    End Function
#End Region

#End Region

End Module
