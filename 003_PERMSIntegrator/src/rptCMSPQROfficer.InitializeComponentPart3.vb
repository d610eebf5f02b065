Partial Public Class rptCMSPQROfficer
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart3()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptCMSPQROfficer))
        '
        'Text87
        '
        Me.Text87.Name = "Text87"
        Me.Text87.Style = "font-size: 9pt; font-weight: bold"
        Me.Text87.Text = "8. APT WVR CODE 4:"
        Me.Text87.Top = 10.46861!
        Me.Text87.Width = 1.734028!
        '
        'Text91
        '
        Me.Text91.Height = 0.1666667!
        Me.Text91.HyperLink = Nothing
        Me.Text91.Left = 1.979056!
        Me.Text91.Name = "Text91"
        Me.Text91.Style = "font-weight: bold"
        Me.Text91.Text = "SECTION K - RETIREMENT DATA "
        Me.Text91.Top = 14.031!
        Me.Text91.Width = 2.443056!
        '
        'Text92
        '
        Me.Text92.Height = 0.1666667!
        Me.Text92.HyperLink = Nothing
        Me.Text92.Left = 0.0005838871!
        Me.Text92.Name = "Text92"
        Me.Text92.Style = "font-size: 9pt; font-weight: bold"
        Me.Text92.Text = "1. RYE DATE:"
        Me.Text92.Top = 14.25322!
        Me.Text92.Width = 1.015278!
        '
        'Text93
        '
        Me.Text93.Height = 0.1875!
        Me.Text93.HyperLink = Nothing
        Me.Text93.Left = 0.0005838871!
        Me.Text93.Name = "Text93"
        Me.Text93.Style = "font-size: 9pt; font-weight: bold"
        Me.Text93.Text = "2. CUM RET PT:"
        Me.Text93.Top = 14.41989!
        Me.Text93.Width = 1.015278!
        '
        'Text94
        '
        Me.Text94.Height = 0.1736111!
        Me.Text94.HyperLink = Nothing
        Me.Text94.Left = 3.8125!
        Me.Text94.Name = "Text94"
        Me.Text94.Style = "font-size: 9pt; font-weight: bold"
        Me.Text94.Text = "9. CMSND  WO SVC DATE:"
        Me.Text94.Top = 9.308889!
        Me.Text94.Width = 1.817361!
        '
        'Text95
        '
        Me.Text95.Height = 0.1666667!
        Me.Text95.HyperLink = Nothing
        Me.Text95.Left = 3.8125!
        Me.Text95.Name = "Text95"
        Me.Text95.Style = "font-size: 9pt; font-weight: bold"
        Me.Text95.Text = "10. AVN SVC ENTRY DATE:"
        Me.Text95.Top = 9.4825!
        Me.Text95.Width = 1.754861!
        '
        'Text96
        '
        Me.Text96.Height = 0.1527778!
        Me.Text96.HyperLink = Nothing
        Me.Text96.Left = 3.8125!
        Me.Text96.Name = "Text96"
        Me.Text96.Style = "font-size: 9pt; font-weight: bold"
        Me.Text96.Text = "11. CMD STA/CODE:"
        Me.Text96.Top = 9.649167!
        Me.Text96.Width = 1.817361!
        '
        'Text97
        '
        Me.Text97.Height = 0.1666667!
        Me.Text97.HyperLink = Nothing
        Me.Text97.Left = 3.8125!
        Me.Text97.Name = "Text97"
        Me.Text97.Style = "font-size: 9pt; font-weight: bold"
        Me.Text97.Text = "12. HI MIL COL CRS COMP:"
        Me.Text97.Top = 9.801945!
        Me.Text97.Width = 1.817361!
        '
        'Text98
        '
        Me.Text98.Height = 0.1805556!
        Me.Text98.HyperLink = Nothing
        Me.Text98.Left = 3.8125!
        Me.Text98.Name = "Text98"
        Me.Text98.Style = "font-size: 9pt; font-weight: bold"
        Me.Text98.Text = "13. BR SCH ENRL:"
        Me.Text98.Top = 9.968612!
        Me.Text98.Width = 1.817361!
        '
        'Text99
        '
        Me.Text99.Height = 0.1597222!
        Me.Text99.HyperLink = Nothing
        Me.Text99.Left = 3.8125!
        Me.Text99.Name = "Text99"
        Me.Text99.Style = "font-size: 9pt; font-weight: bold"
        Me.Text99.Text = "14. BR SCH COMPL:"
        Me.Text99.Top = 10.14917!
        Me.Text99.Width = 1.817361!
        '
        'Text100
        '
        Me.Text100.Height = 0.1736111!
        Me.Text100.HyperLink = Nothing
        Me.Text100.Left = 3.8125!
        Me.Text100.Name = "Text100"
        Me.Text100.Style = "font-size: 9pt; font-weight: bold"
        Me.Text100.Text = "15. CRS LEVEL ENRL:"
        Me.Text100.Top = 10.30889!
        Me.Text100.Width = 1.817361!
        '
        'Text101
        '
        Me.Text101.Height = 0.1597222!
        Me.Text101.HyperLink = Nothing
        Me.Text101.Left = 3.8125!
        Me.Text101.Name = "Text101"
        Me.Text101.Style = "font-size: 9pt; font-weight: bold"
        Me.Text101.Text = "16. TFOS DATE:"
        Me.Text101.Top = 10.4825!
        Me.Text101.Width = 1.817361!
        '
        'Text103
        '
        Me.Text103.Height = 0.1666667!
        Me.Text103.HyperLink = Nothing
        Me.Text103.Left = 0.0005838871!
        Me.Text103.Name = "Text103"
        Me.Text103.Style = "font-size: 9pt; font-weight: bold"
        Me.Text103.Text = "3. SUR BEN OPT:"
        Me.Text103.Top = 14.5935!
        Me.Text103.Width = 1.390278!
        '
        'Text104
        '
        Me.Text104.Height = 0.1875!
        Me.Text104.HyperLink = Nothing
        Me.Text104.Left = 0.0005838871!
        Me.Text104.Name = "Text104"
        Me.Text104.Style = "font-size: 9pt; font-weight: bold"
        Me.Text104.Text = "4. SUR BEN ELEC COV:"
        Me.Text104.Top = 14.76017!
        Me.Text104.Width = 1.484028!
        '
        'Text105
        '
        Me.Text105.Height = 0.1236111!
        Me.Text105.HyperLink = Nothing
        Me.Text105.Left = 3.858223!
        Me.Text105.Name = "Text105"
        Me.Text105.Style = "font-size: 9pt; font-weight: bold"
        Me.Text105.Text = "5. SUR BEN ELEC STAT:"
        Me.Text105.Top = 14.281!
        Me.Text105.Width = 1.595139!
        '
        'Text106
        '
        Me.Text106.Height = 0.1736117!
        Me.Text106.HyperLink = Nothing
        Me.Text106.Left = 3.842251!
        Me.Text106.Name = "Text106"
        Me.Text106.Style = "font-size: 9pt; font-weight: bold"
        Me.Text106.Text = "6. DATE SBP ELEC STAT:"
        Me.Text106.Top = 14.44767!
        Me.Text106.Width = 1.611111!
        '
        'Text107
        '
        Me.Text107.Height = 0.1666667!
        Me.Text107.HyperLink = Nothing
        Me.Text107.Left = 3.813084!
        Me.Text107.Name = "Text107"
        Me.Text107.Style = "font-size: 9pt; font-weight: bold"
        Me.Text107.Text = "7. TOT YR SAT SVC RET:"
        Me.Text107.Top = 14.62128!
        Me.Text107.Width = 1.666667!
        '
        'Text108
        '
        Me.Text108.Height = 0.1875!
        Me.Text108.HyperLink = Nothing
        Me.Text108.Left = 3.813084!
        Me.Text108.Name = "Text108"
        Me.Text108.Style = "font-size: 9pt; font-weight: bold"
        Me.Text108.Text = "8. TWENTY YR CER STAT:"
        Me.Text108.Top = 14.78794!
        Me.Text108.Width = 1.666667!
        '
        'Text109
        '
        Me.Text109.Height = 0.1875!
        Me.Text109.HyperLink = Nothing
        Me.Text109.Left = 0.0!
        Me.Text109.Name = "Text109"
        Me.Text109.Style = "font-weight: bold"
        Me.Text109.Text = "SECTION H - FULL TIME DATA "
        Me.Text109.Top = 12.156!
        Me.Text109.Width = 2.213889!
        '
        'Text110
        '
        Me.Text110.Height = 0.1666667!
        Me.Text110.HyperLink = Nothing
        Me.Text110.Left = 0.0!
        Me.Text110.Name = "Text110"
        Me.Text110.Style = "font-size: 9pt; font-weight: bold"
        Me.Text110.Text = "1. ACT STAT PROG:"
        Me.Text110.Top = 12.38517!
        Me.Text110.Width = 1.588889!
        '
        'Text111
        '
        Me.Text111.Height = 0.1597222!
        Me.Text111.HyperLink = Nothing
        Me.Text111.Left = 0.0!
        Me.Text111.Name = "Text111"
        Me.Text111.Style = "font-size: 9pt; font-weight: bold"
        Me.Text111.Text = "2. TECH SVC CODE:"
        Me.Text111.Top = 12.55183!
        Me.Text111.Width = 1.588889!
        '
        'Text112
        '
        Me.Text112.Height = 0.1736111!
        Me.Text112.HyperLink = Nothing
        Me.Text112.Left = 0.0!
        Me.Text112.Name = "Text112"
        Me.Text112.Style = "font-size: 9pt; font-weight: bold"
        Me.Text112.Text = "3. CIV GRADE:"
        Me.Text112.Top = 12.71156!
        Me.Text112.Width = 1.588889!
        '
        'Text113
        '
        Me.Text113.Height = 0.1236111!
        Me.Text113.HyperLink = Nothing
        Me.Text113.Left = 3.8125!
        Me.Text113.Name = "Text113"
        Me.Text113.Style = "font-size: 9pt; font-weight: bold"
        Me.Text113.Text = "1. SCTY INVES STAT:"
        Me.Text113.Top = 12.406!
        Me.Text113.Width = 1.651389!
        '
        'Text114
        '
        Me.Text114.Height = 0.1666667!
        Me.Text114.HyperLink = Nothing
        Me.Text114.Left = 3.818056!
        Me.Text114.Name = "Text114"
        Me.Text114.Style = "font-weight: bold"
        Me.Text114.Text = "SECTION I - SECURITY DATA "
        Me.Text114.Top = 12.156!
        Me.Text114.Width = 2.177083!
        '
        'Text115
        '
        Me.Text115.Height = 0.1597214!
        Me.Text115.HyperLink = Nothing
        Me.Text115.Left = 3.8125!
        Me.Text115.Name = "Text115"
        Me.Text115.Style = "font-size: 9pt; font-weight: bold"
        Me.Text115.Text = "2. SCTY CLNC/DATE:"
        Me.Text115.Top = 12.55878!
        Me.Text115.Width = 1.6515!
        '
        'Text116
        '
        Me.Text116.Height = 0.1805553!
        Me.Text116.HyperLink = Nothing
        Me.Text116.Left = 3.8125!
        Me.Text116.Name = "Text116"
        Me.Text116.Style = "font-size: 9pt; font-weight: bold"
        Me.Text116.Text = "3. CTZSP STAT US ORGN:"
        Me.Text116.Top = 12.72544!
        Me.Text116.Width = 1.6515!
        '
        'Text117
        '
        Me.Text117.Height = 0.1666667!
        Me.Text117.HyperLink = Nothing
        Me.Text117.Left = 1.979056!
        Me.Text117.Name = "Text117"
        Me.Text117.Style = "font-weight: bold"
        Me.Text117.Text = "SECTION J - PHYSICAL DATA "
        Me.Text117.Top = 13.156!
        Me.Text117.Width = 2.151389!
        '
        'Text118
        '
        Me.Text118.Height = 0.1597222!
        Me.Text118.HyperLink = Nothing
        Me.Text118.Left = 0.0005838871!
        Me.Text118.Name = "Text118"
        Me.Text118.Style = "font-size: 9pt; font-weight: bold"
        Me.Text118.Text = "1. YR MO LAST PHYS EX:"
        Me.Text118.Top = 13.39211!
        Me.Text118.Width = 1.588889!
        '
        'Text119
        '
        Me.Text119.Height = 0.1875!
        Me.Text119.HyperLink = Nothing
        Me.Text119.Left = 0.0005838871!
        Me.Text119.Name = "Text119"
        Me.Text119.Style = "font-size: 9pt; font-weight: bold"
        Me.Text119.Text = "2. PHY PRFL SER:"
        Me.Text119.Top = 13.55183!
        Me.Text119.Width = 1.588889!
        '
        'Text120
        '
        Me.Text120.Height = 0.1805556!
        Me.Text120.HyperLink = Nothing
        Me.Text120.Left = 0.0005838871!
        Me.Text120.Name = "Text120"
        Me.Text120.Style = "font-size: 9pt; font-weight: bold"
        Me.Text120.Text = "3. WT IND:"
        Me.Text120.Top = 13.73933!
        Me.Text120.Width = 1.588889!
        '
        'Text121
        '
        Me.Text121.Height = 0.1736111!
        Me.Text121.HyperLink = Nothing
        Me.Text121.Left = 3.813084!
        Me.Text121.Name = "Text121"
        Me.Text121.Style = "font-size: 9pt; font-weight: bold"
        Me.Text121.Text = "4. HT IND:"
        Me.Text121.Top = 13.406!
        Me.Text121.Width = 1.588889!
        '
        'Text122
        '
        Me.Text122.Height = 0.1458333!
        Me.Text122.HyperLink = Nothing
        Me.Text122.Left = 3.813084!
        Me.Text122.Name = "Text122"
        Me.Text122.Style = "font-size: 9pt; font-weight: bold"
        Me.Text122.Text = "5. PHY CAT:"
        Me.Text122.Top = 13.57961!
        Me.Text122.Width = 1.588889!
        '
        'Field57
        '
        Me.Field57.CanGrow = False
        Me.Field57.DataField = "sidstrRYE_DATE"
        Me.Field57.Height = 0.1666667!
        Me.Field57.Left = 1.880445!
        Me.Field57.Name = "Field57"
        Me.Field57.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field57.Text = "sidstrRYE_DATE"
        Me.Field57.Top = 14.25322!
        Me.Field57.Width = 0.5680556!
        '
        'Field58
        '
        Me.Field58.CanGrow = False
        Me.Field58.DataField = "sidstrCUM_RET_PTS"
        Me.Field58.Height = 0.1875!
        Me.Field58.Left = 1.880445!
        Me.Field58.Name = "Field58"
        Me.Field58.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field58.Text = "sidstrCUM_RET_PTS"
        Me.Field58.Top = 14.41989!
        Me.Field58.Width = 0.5680556!
        '
        'Field59
        '
        Me.Field59.CanGrow = False
        Me.Field59.DataField = "sidstrSBP_OPTION"
        Me.Field59.Height = 0.1666667!
        Me.Field59.Left = 1.880445!
        Me.Field59.Name = "Field59"
        Me.Field59.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field59.Text = "sidstrSBP_OPTION"
        Me.Field59.Top = 14.5935!
        Me.Field59.Width = 0.3055556!
        '
        'Field60
        '
        Me.Field60.CanGrow = False
        Me.Field60.DataField = "sidstrSBP_ELECT_COV"
        Me.Field60.Height = 0.1875!
        Me.Field60.Left = 1.880445!
        Me.Field60.Name = "Field60"
        Me.Field60.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field60.Text = "sidstrSBP_ELECT_COV"
        Me.Field60.Top = 14.76017!
        Me.Field60.Width = 0.2881944!
        '
        'Field61
        '
        Me.Field61.CanGrow = False
        Me.Field61.DataField = "sidstrSBP_ELECT_STAT"
        Me.Field61.Height = 0.1666667!
        Me.Field61.Left = 5.917251!
        Me.Field61.Name = "Field61"
        Me.Field61.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field61.Text = "sidstrSBP_ELECT_STAT"
        Me.Field61.Top = 14.281!
        Me.Field61.Width = 0.4631944!
        '
        'Field62
        '
        Me.Field62.CanGrow = False
        Me.Field62.DataField = "sidstrTWTY_YR_CERT_STAT"
        Me.Field62.Height = 0.1875!
        Me.Field62.Left = 5.917251!
        Me.Field62.Name = "Field62"
        Me.Field62.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field62.Text = "sidstrTWTY_YR_CERT_STAT"
        Me.Field62.Top = 14.78794!
        Me.Field62.Width = 0.4534722!
        '
        'Field63
        '
        Me.Field63.CanGrow = False
        Me.Field63.DataField = "sidstrTOT_YR_DATE_SVC_RETMT"
        Me.Field63.Height = 0.1666667!
        Me.Field63.Left = 5.917251!
        Me.Field63.Name = "Field63"
        Me.Field63.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field63.Text = "sidstrTOT_YR_DATE_SVC_RETMT"
        Me.Field63.Top = 14.62128!
        Me.Field63.Width = 0.4534722!
        '
        'Field64
        '
        Me.Field64.CanGrow = False
        Me.Field64.DataField = "sidstrACT_STAT_PROG"
        Me.Field64.Height = 0.1666667!
        Me.Field64.Left = 1.879861!
        Me.Field64.Name = "Field64"
        Me.Field64.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field64.Text = "sidstrACT_STAT_PROG"
        Me.Field64.Top = 12.38517!
        Me.Field64.Width = 0.5347222!
        '
        'Field65
        '
        Me.Field65.CanGrow = False
        Me.Field65.DataField = "sidstrTECH_SVC_CODE"
        Me.Field65.Height = 0.1597222!
        Me.Field65.Left = 1.879861!
        Me.Field65.Name = "Field65"
        Me.Field65.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field65.Text = "sidstrTECH_SVC_CODE"
        Me.Field65.Top = 12.55183!
        Me.Field65.Width = 0.5347222!
        '
        'Field66
        '
        Me.Field66.CanGrow = False
        Me.Field66.DataField = "sidstrCIV_GR"
        Me.Field66.Height = 0.1736111!
        Me.Field66.Left = 1.879861!
        Me.Field66.Name = "Field66"
        Me.Field66.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field66.Text = "sidstrCIV_GR"
        Me.Field66.Top = 12.71156!
        Me.Field66.Width = 0.5347222!
        '
        'Field67
        '
        Me.Field67.CanGrow = False
        Me.Field67.DataField = "sidstrSCTY_INVES_STAT"
        Me.Field67.Height = 0.1805553!
        Me.Field67.Left = 5.916667!
        Me.Field67.Name = "Field67"
        Me.Field67.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field67.Text = "sidstrSCTY_INVES_STAT"
        Me.Field67.Top = 12.41294!
        Me.Field67.Width = 1.598834!
        '
        'Field68
        '
        Me.Field68.CanGrow = False
        Me.Field68.DataField = "sidstrSCTY_CLNC"
        Me.Field68.Height = 0.1805556!
        Me.Field68.Left = 5.916667!
        Me.Field68.Name = "Field68"
        Me.Field68.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field68.Text = "sidstrSCTY_CLNC"
        Me.Field68.Top = 12.56572!
        Me.Field68.Width = 0.1944444!
        '
        'Field69
        '
        Me.Field69.CanGrow = False
        Me.Field69.DataField = "sidstrCTZSP_STAT_US_ORGN"
        Me.Field69.Height = 0.1805556!
        Me.Field69.Left = 5.916667!
        Me.Field69.Name = "Field69"
        Me.Field69.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field69.Text = "sidstrCTZSP_STAT_US_ORGN"
        Me.Field69.Top = 12.73239!
        Me.Field69.Width = 0.3402778!
        '
        'Field70
        '
        Me.Field70.CanGrow = False
        Me.Field70.DataField = "sidstrPHYS_PRFL_SERIAL"
        Me.Field70.Height = 0.1875!
        Me.Field70.Left = 1.880445!
        Me.Field70.Name = "Field70"
        Me.Field70.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field70.Text = "sidstrPHYS_PRFL_SERIAL"
        Me.Field70.Top = 13.55183!
        Me.Field70.Width = 0.5347222!
        '
        'Field71
        '
        Me.Field71.CanGrow = False
        Me.Field71.DataField = "sidstrWT_IND"
        Me.Field71.Height = 0.1805556!
        Me.Field71.Left = 1.880445!
        Me.Field71.Name = "Field71"
        Me.Field71.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field71.Text = "sidstrWT_IND"
        Me.Field71.Top = 13.73933!
        Me.Field71.Width = 0.5347222!
        '
        'Field72
        '
        Me.Field72.CanGrow = False
        Me.Field72.DataField = "sidstrHT_IND"
        Me.Field72.Height = 0.1736111!
        Me.Field72.Left = 5.917251!
        Me.Field72.Name = "Field72"
        Me.Field72.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field72.Text = "sidstrHT_IND"
        Me.Field72.Top = 13.406!
        Me.Field72.Width = 0.5347222!
        '
        'Field73
        '
        Me.Field73.CanGrow = False
        Me.Field73.DataField = "sidstrPHYS_CAT"
        Me.Field73.Height = 0.1458333!
        Me.Field73.Left = 5.917251!
        Me.Field73.Name = "Field73"
        Me.Field73.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field73.Text = "sidstrPHYS_CAT"
        Me.Field73.Top = 13.57961!
        Me.Field73.Width = 0.5347222!
        '
        'Text123
        '
        Me.Text123.Height = 0.1736111!
        Me.Text123.HyperLink = Nothing
        Me.Text123.Left = 0.1875!
        Me.Text123.Name = "Text123"
        Me.Text123.Style = "font-size: 9pt; font-weight: bold"
        Me.Text123.Text = "2. SSN:"
        Me.Text123.Top = 0.4166667!
        Me.Text123.Width = 0.6715279!
        '
        'txtSSN
        '
        Me.txtSSN.CanGrow = False
        Me.txtSSN.DataField = "'= [@SSN]"
        Me.txtSSN.Height = 0.1736111!
        Me.txtSSN.Left = 2.067361!
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtSSN.Text = "'= [@SSN]"
        Me.txtSSN.Top = 0.4166667!
        Me.txtSSN.Width = 0.8284722!
        '
        'Field75
        '
        Me.Field75.CanGrow = False
        Me.Field75.DataField = "sidstrASG_LOSS_RSN"
        Me.Field75.Height = 0.1506944!
        Me.Field75.Left = 2.067361!
        Me.Field75.Name = "Field75"
        Me.Field75.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field75.Text = "sidstrASG_LOSS_RSN"
        Me.Field75.Top = 3.057639!
        Me.Field75.Width = 0.2708333!
        '
        'Field76
        '
        Me.Field76.CanGrow = False
        Me.Field76.DataField = "sidstrZIP_CODE"
        Me.Field76.Height = 0.1666667!
        Me.Field76.Left = 2.546528!
        Me.Field76.Name = "Field76"
        Me.Field76.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field76.Text = "sidstrZIP_CODE"
        Me.Field76.Top = 7.743055!
        Me.Field76.Width = 0.8125!
        '
        'Field77
        '
        Me.Field77.CanGrow = False
        Me.Field77.DataField = "sidstrMAND_REM_RSN"
        Me.Field77.Height = 0.1666667!
        Me.Field77.Left = 1.879861!
        Me.Field77.Name = "Field77"
        Me.Field77.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field77.Text = "sidstrMAND_REM_RSN"
        Me.Field77.Top = 9.468612!
        Me.Field77.Width = 0.875!
        '
        'Field78
        '
        Me.Field78.CanGrow = False
        Me.Field78.DataField = "sidstrCOMD_STAT"
        Me.Field78.Height = 0.1527778!
        Me.Field78.Left = 5.916667!
        Me.Field78.Name = "Field78"
        Me.Field78.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field78.Text = "sidstrCOMD_STAT"
        Me.Field78.Top = 9.649167!
        Me.Field78.Width = 0.5416667!
        '
        'Field79
        '
        Me.Field79.CanGrow = False
        Me.Field79.DataField = "sidstrBR_SCH_ENRLD"
        Me.Field79.Height = 0.1805556!
        Me.Field79.Left = 5.916667!
        Me.Field79.Name = "Field79"
        Me.Field79.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field79.Text = "sidstrBR_SCH_ENRLD"
        Me.Field79.Top = 9.968612!
        Me.Field79.Width = 0.5416667!
        '
        'Field80
        '
        Me.Field80.CanGrow = False
        Me.Field80.DataField = "sidstrBR_SCH_COMPL"
        Me.Field80.Height = 0.1597222!
        Me.Field80.Left = 5.916667!
        Me.Field80.Name = "Field80"
        Me.Field80.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field80.Text = "sidstrBR_SCH_COMPL"
        Me.Field80.Top = 10.14917!
        Me.Field80.Width = 0.5416667!
        '
        'Field81
        '
        Me.Field81.CanGrow = False
        Me.Field81.DataField = "sidstrCRS_LVL_ENRLD"
        Me.Field81.Height = 0.1736111!
        Me.Field81.Left = 5.916667!
        Me.Field81.Name = "Field81"
        Me.Field81.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field81.Text = "sidstrCRS_LVL_ENRLD"
        Me.Field81.Top = 10.30889!
        Me.Field81.Width = 0.5416667!
        '
        'Field82
        '
        Me.Field82.CanGrow = False
        Me.Field82.DataField = "sidstrHI_MIL_COL_CR_COMPL"
        Me.Field82.Height = 0.1666667!
        Me.Field82.Left = 5.916667!
        Me.Field82.Name = "Field82"
        Me.Field82.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field82.Text = "sidstrHI_MIL_COL_CR_COMPL"
        Me.Field82.Top = 9.801945!
        Me.Field82.Width = 0.5416667!
        '
        'Field88
        '
        Me.Field88.CanGrow = False
        Me.Field88.DataField = "siddatDOB"
        Me.Field88.Height = 0.1805556!
        Me.Field88.Left = 2.067361!
        Me.Field88.Name = "Field88"
        Me.Field88.OutputFormat = resources.GetString("Field88.OutputFormat")
        Me.Field88.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field88.Text = "siddatDOB"
        Me.Field88.Top = 6.930555!
        Me.Field88.Width = 0.6041667!
        '
        'Field89
        '
        Me.Field89.CanGrow = False
        Me.Field89.DataField = "siddatDOR_RES"
        Me.Field89.Height = 0.1666667!
        Me.Field89.Left = 6.104167!
        Me.Field89.Name = "Field89"
        Me.Field89.OutputFormat = resources.GetString("Field89.OutputFormat")
        Me.Field89.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field89.Text = "siddatDOR_RES"
        Me.Field89.Top = 1.3125!
        Me.Field89.Width = 0.5347222!
        '
        'Field90
        '
        Me.Field90.CanGrow = False
        Me.Field90.DataField = "siddatEFF_DATE_GR"
        Me.Field90.Height = 0.1666667!
        Me.Field90.Left = 2.067361!
        Me.Field90.Name = "Field90"
        Me.Field90.OutputFormat = resources.GetString("Field90.OutputFormat")
        Me.Field90.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field90.Text = "siddatEFF_DATE_GR"
        Me.Field90.Top = 1.645833!
        Me.Field90.Width = 0.5513888!
        '
        'Field91
        '
        Me.Field91.CanGrow = False
        Me.Field91.DataField = "siddatDATE_INIT_PROC"
        Me.Field91.Height = 0.15!
        Me.Field91.Left = 6.104167!
        Me.Field91.Name = "Field91"
        Me.Field91.OutputFormat = resources.GetString("Field91.OutputFormat")
        Me.Field91.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field91.Text = "siddatDATE_INIT_PROC"
        Me.Field91.Top = 3.364583!
        Me.Field91.Width = 0.84375!
        '
        'Field92
        '
        Me.Field92.CanGrow = False
        Me.Field92.DataField = "siddatDATE_ASG_LOSS_RSN"
        Me.Field92.Height = 0.15!
        Me.Field92.Left = 2.413889!
        Me.Field92.Name = "Field92"
        Me.Field92.OutputFormat = resources.GetString("Field92.OutputFormat")
        Me.Field92.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field92.Text = "siddatDATE_ASG_LOSS_RSN"
        Me.Field92.Top = 3.057639!
        Me.Field92.Width = 0.7736111!
        '
        'Field93
        '
        Me.Field93.CanGrow = False
        Me.Field93.DataField = "siddatDATE_CURR_PROC"
        Me.Field93.Height = 0.15!
        Me.Field93.Left = 6.104167!
        Me.Field93.Name = "Field93"
        Me.Field93.OutputFormat = resources.GetString("Field93.OutputFormat")
        Me.Field93.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field93.Text = "siddatDATE_CURR_PROC"
        Me.Field93.Top = 3.057639!
        Me.Field93.Width = 0.84375!
        '
        'Field94
        '
        Me.Field94.CanGrow = False
        Me.Field94.DataField = "siddatEXPN_STAT_MIL_OBLG"
        Me.Field94.Height = 0.18!
        Me.Field94.Left = 6.104167!
        Me.Field94.Name = "Field94"
        Me.Field94.OutputFormat = resources.GetString("Field94.OutputFormat")
        Me.Field94.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field94.Text = "siddatEXPN_STAT_MIL_OBLG"
        Me.Field94.Top = 3.677083!
        Me.Field94.Width = 0.844!
        '
        'Field95
        '
        Me.Field95.CanGrow = False
        Me.Field95.DataField = "siddatEXPIR_RDY_RES_OBLG"
        Me.Field95.Height = 0.15!
        Me.Field95.Left = 6.104167!
        Me.Field95.Name = "Field95"
        Me.Field95.OutputFormat = resources.GetString("Field95.OutputFormat")
        Me.Field95.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field95.Text = "siddatEXPIR_RDY_RES_OBLG"
        Me.Field95.Top = 3.526389!
        Me.Field95.Width = 0.84375!
        '
        'Field96
        '
        Me.Field96.CanGrow = False
        Me.Field96.DataField = "siddatEXPN_DATE_ATCH"
        Me.Field96.Height = 0.1722222!
        Me.Field96.Left = 6.104167!
        Me.Field96.Name = "Field96"
        Me.Field96.OutputFormat = resources.GetString("Field96.OutputFormat")
        Me.Field96.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field96.Text = "siddatEXPN_DATE_ATCH"
        Me.Field96.Top = 2.71875!
        Me.Field96.Width = 0.84375!
        '
        'Field97
        '
        Me.Field97.CanGrow = False
        Me.Field97.DataField = "siddatEFF_DATE_ATCH"
        Me.Field97.Height = 0.1611111!
        Me.Field97.Left = 6.104167!
        Me.Field97.Name = "Field97"
        Me.Field97.OutputFormat = resources.GetString("Field97.OutputFormat")
        Me.Field97.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field97.Text = "siddatEFF_DATE_ATCH"
        Me.Field97.Top = 2.557639!
        Me.Field97.Width = 0.84375!
        '
        'txtsiddatPEBD
        '
        Me.txtsiddatPEBD.CanGrow = False
        Me.txtsiddatPEBD.DataField = "siddatPEBD"
        Me.txtsiddatPEBD.Height = 0.1402778!
        Me.txtsiddatPEBD.Left = 2.067361!
        Me.txtsiddatPEBD.Name = "txtsiddatPEBD"
        Me.txtsiddatPEBD.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtsiddatPEBD.Text = "siddatPEBD"
        Me.txtsiddatPEBD.Top = 4.300694!
        Me.txtsiddatPEBD.Width = 0.6041667!
        '
        'Field99
        '
        Me.Field99.CanGrow = False
        Me.Field99.DataField = "siddatDATE_IPAY_NBR_TWO"
        Me.Field99.Height = 0.1402778!
        Me.Field99.Left = 6.223611!
        Me.Field99.Name = "Field99"
        Me.Field99.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field99.Text = "siddatDATE_IPAY_NBR_TWO"
        Me.Field99.Top = 4.3125!
        Me.Field99.Width = 0.46875!
        '
        'Field100
        '
        Me.Field100.CanGrow = False
        Me.Field100.DataField = "siddatDATE_IPAY_NBR_ONE"
        Me.Field100.Height = 0.1819444!
        Me.Field100.Left = 2.234028!
        Me.Field100.Name = "Field100"
        Me.Field100.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field100.Text = "siddatDATE_IPAY_NBR_ONE"
        Me.Field100.Top = 5.165278!
        Me.Field100.Width = 0.5208333!
        '
        'Field101
        '
        Me.Field101.CanGrow = False
        Me.Field101.DataField = "siddatDATE_MAND_REM"
        Me.Field101.Height = 0.15!
        Me.Field101.Left = 1.879861!
        Me.Field101.Name = "Field101"
        Me.Field101.OutputFormat = resources.GetString("Field101.OutputFormat")
        Me.Field101.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field101.Text = "siddatDATE_MAND_REM"
        Me.Field101.Top = 9.635279!
        Me.Field101.Width = 0.96875!
        '
        'Field102
        '
        Me.Field102.CanGrow = False
        Me.Field102.DataField = "sidstrSRC_CMSN_WRNT"
        Me.Field102.Height = 0.1736111!
        Me.Field102.Left = 1.879861!
        Me.Field102.Name = "Field102"
        Me.Field102.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field102.Text = "sidstrSRC_CMSN_WRNT"
        Me.Field102.Top = 9.295!
        Me.Field102.Width = 0.875!
        '
        'Field103
        '
        Me.Field103.CanGrow = False
        Me.Field103.DataField = "siddatCMSND_WO_SVC_DATE"
        Me.Field103.Height = 0.15!
        Me.Field103.Left = 5.916667!
        Me.Field103.Name = "Field103"
        Me.Field103.OutputFormat = resources.GetString("Field103.OutputFormat")
        Me.Field103.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field103.Text = "siddatCMSND_WO_SVC_DATE"
        Me.Field103.Top = 9.315834!
        Me.Field103.Width = 0.5416667!
        '
        'Field104
        '
        Me.Field104.CanGrow = False
        Me.Field104.DataField = "siddatTFOS_DATE"
        Me.Field104.Height = 0.15!
        Me.Field104.Left = 5.916667!
        Me.Field104.Name = "Field104"
        Me.Field104.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field104.Text = "siddatTFOS_DATE"
        Me.Field104.Top = 10.4825!
        Me.Field104.Width = 0.5416667!
        '
        'Field105
        '
        Me.Field105.CanGrow = False
        Me.Field105.DataField = "siddatAVN_SVC_ENTRY_DATE"
        Me.Field105.Height = 0.15!
        Me.Field105.Left = 5.916667!
        Me.Field105.Name = "Field105"
        Me.Field105.OutputFormat = resources.GetString("Field105.OutputFormat")
        Me.Field105.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field105.Text = "siddatAVN_SVC_ENTRY_DATE"
        Me.Field105.Top = 9.4825!
        Me.Field105.Width = 0.5576389!
        '
        'txtsiddatYR_MO_LAST_PHYS_EX
        '
        Me.txtsiddatYR_MO_LAST_PHYS_EX.CanGrow = False
        Me.txtsiddatYR_MO_LAST_PHYS_EX.DataField = "siddatYR_MO_LAST_PHYS_EX"
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Height = 0.1597222!
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Left = 1.880445!
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Name = "txtsiddatYR_MO_LAST_PHYS_EX"
        Me.txtsiddatYR_MO_LAST_PHYS_EX.OutputFormat = resources.GetString("txtsiddatYR_MO_LAST_PHYS_EX.OutputFormat")
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Text = "siddatYR_MO_LAST_PHYS_EX"
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Top = 13.39211!
        Me.txtsiddatYR_MO_LAST_PHYS_EX.Width = 0.963611!
        '
        'Field107
        '
        Me.Field107.CanGrow = False
        Me.Field107.DataField = "siddatDATE_SCTY_CLNC"
        Me.Field107.Height = 0.15!
        Me.Field107.Left = 6.166667!
        Me.Field107.Name = "Field107"
        Me.Field107.OutputFormat = resources.GetString("Field107.OutputFormat")
        Me.Field107.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field107.Text = "siddatDATE_SCTY_CLNC"
        Me.Field107.Top = 12.56572!
        Me.Field107.Width = 0.5368056!
        '
        'Field108
        '
        Me.Field108.CanGrow = False
        Me.Field108.DataField = "siddatDATE_INIT_ENTRY_RC"
        Me.Field108.Height = 0.15!
        Me.Field108.Left = 6.104167!
        Me.Field108.Name = "Field108"
        Me.Field108.OutputFormat = resources.GetString("Field108.OutputFormat")
        Me.Field108.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field108.Text = "siddatDATE_INIT_ENTRY_RC"
        Me.Field108.Top = 7.118055!
        Me.Field108.Width = 0.5416667!
        '
        'Field109
        '
        Me.Field109.CanGrow = False
        Me.Field109.DataField = "siddatDATE_END_EVAL_PERIOD"
        Me.Field109.Height = 0.1666667!
        Me.Field109.Left = 6.104167!
        Me.Field109.Name = "Field109"
        Me.Field109.OutputFormat = resources.GetString("Field109.OutputFormat")
        Me.Field109.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field109.Text = "siddatDATE_END_EVAL_PERIOD"
        Me.Field109.Top = 7.902778!
        Me.Field109.Width = 0.5416667!
        '
        'Field110
        '
        Me.Field110.CanGrow = False
        Me.Field110.DataField = "siddatDATE_PROJ_PROM_ELIG"
        Me.Field110.Height = 0.15!
        Me.Field110.Left = 1.879861!
        Me.Field110.Name = "Field110"
        Me.Field110.OutputFormat = resources.GetString("Field110.OutputFormat")
        Me.Field110.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field110.Text = "siddatDATE_PROJ_PROM_ELIG"
        Me.Field110.Top = 9.788056!
        Me.Field110.Width = 0.96875!
        '
        'Field111
        '
        Me.Field111.CanGrow = False
        Me.Field111.DataField = "siddatDATE_SBP_ELEC_STAT"
        Me.Field111.Height = 0.1875!
        Me.Field111.Left = 5.917251!
        Me.Field111.Name = "Field111"
        Me.Field111.OutputFormat = resources.GetString("Field111.OutputFormat")
        Me.Field111.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field111.Text = "siddatDATE_SBP_ELEC_STAT"
        Me.Field111.Top = 14.44767!
        Me.Field111.Width = 0.5881944!
        '
        'Field112
        '
        Me.Field112.CanGrow = False
        Me.Field112.DataField = "siddatDT_CURR_INCENT_TERM_STAT"
        Me.Field112.Height = 0.15!
        Me.Field112.Left = 6.223611!
        Me.Field112.Name = "Field112"
        Me.Field112.Style = "font-family: Times New Roman; font-size: 9pt; text-align: right"
        Me.Field112.Text = "siddatDT_CURR_INCENT_TERM_STAT"
        Me.Field112.Top = 5.036111!
        Me.Field112.Width = 0.5104167!
        '
        'txtART_WVR1
        '
        Me.txtART_WVR1.CanGrow = False
        Me.txtART_WVR1.Height = 0.1381944!
        Me.txtART_WVR1.Left = 1.879861!
        Me.txtART_WVR1.Name = "txtART_WVR1"
        Me.txtART_WVR1.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtART_WVR1.Text = "'= [@APT_WVR1]"
        Me.txtART_WVR1.Top = 9.954722!
        Me.txtART_WVR1.Width = 0.5416667!
        '
        'txtART_WVR2
        '
        Me.txtART_WVR2.CanGrow = False
        Me.txtART_WVR2.Height = 0.1381944!
        Me.txtART_WVR2.Left = 1.879861!
        Me.txtART_WVR2.Name = "txtART_WVR2"
        Me.txtART_WVR2.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtART_WVR2.Text = "'= [@APT_WVR2]"
        Me.txtART_WVR2.Top = 10.13528!
        Me.txtART_WVR2.Width = 0.5416667!
        '
        'txtART_WVR3
        '
        Me.txtART_WVR3.CanGrow = False
        Me.txtART_WVR3.Height = 0.1381944!
        Me.txtART_WVR3.Left = 1.879861!
        Me.txtART_WVR3.Name = "txtART_WVR3"
        Me.txtART_WVR3.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtART_WVR3.Text = "'= [@APT_WVR3]"
        Me.txtART_WVR3.Top = 10.295!
        Me.txtART_WVR3.Width = 0.5416667!
        '
        'txtART_WVR4
        '
        Me.txtART_WVR4.CanGrow = False
        Me.txtART_WVR4.Height = 0.1381944!
        Me.txtART_WVR4.Left = 1.879861!
        Me.txtART_WVR4.Name = "txtART_WVR4"
        Me.txtART_WVR4.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtART_WVR4.Text = "'= [@APT_WVR4]"
        Me.txtART_WVR4.Top = 10.46861!
        Me.txtART_WVR4.Width = 0.5416667!
        '
        'txtsiddatDATE_TNG_STAT
        '
        Me.txtsiddatDATE_TNG_STAT.CanGrow = False
        Me.txtsiddatDATE_TNG_STAT.DataField = "siddatDATE_TNG_STAT"
        Me.txtsiddatDATE_TNG_STAT.Height = 0.15!
        Me.txtsiddatDATE_TNG_STAT.Left = 2.328472!
        Me.txtsiddatDATE_TNG_STAT.Name = "txtsiddatDATE_TNG_STAT"
        Me.txtsiddatDATE_TNG_STAT.OutputFormat = resources.GetString("txtsiddatDATE_TNG_STAT.OutputFormat")
        Me.txtsiddatDATE_TNG_STAT.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtsiddatDATE_TNG_STAT.Text = "siddatDATE_TNG_STAT"
        Me.txtsiddatDATE_TNG_STAT.Top = 5.806944!
        Me.txtsiddatDATE_TNG_STAT.Width = 0.8585281!
        '
        'Label
        '
        Me.Label.Height = 0.1875!
        Me.Label.HyperLink = Nothing
        Me.Label.Left = 0.0005838871!
        Me.Label.Name = "Label"
        Me.Label.Style = "font-weight: bold"
        Me.Label.Text = "SECTION L - ARMY PHYSICAL FITNESS DATA"
        Me.Label.Top = 15.156!
        Me.Label.Width = 3.5!
        '
        'Label1
        '
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0005838871!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-weight: bold"
        Me.Label1.Text = "1. APFT RESULT:"
        Me.Label1.Top = 15.406!
        Me.Label1.Width = 1.6875!
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.0005838871!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-weight: bold"
        Me.Label2.Text = "2. APFT SCORE:"
        Me.Label2.Top = 15.5935!
        Me.Label2.Width = 1.6875!
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.0005838871!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-weight: bold"
        Me.Label3.Text = "3. YR/MO TEST:"
        Me.Label3.Top = 15.781!
        Me.Label3.Width = 1.6875!
        '
        'Label4
        '
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0005838871!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-weight: bold"
        Me.Label4.Text = "4. RSNINELIG APFT:"
        Me.Label4.Top = 15.9685!
        Me.Label4.Width = 1.6875!
        '
        'Label5
        '
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.0005838871!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-weight: bold"
        Me.Label5.Text = "5. PREV APFT RESULT:"
        Me.Label5.Top = 16.156!
        Me.Label5.Width = 1.6875!
        '
        'Label6
        '
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.0005838871!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-weight: bold"
        Me.Label6.Text = "6. PREV APFT SCORE:"
        Me.Label6.Top = 16.3435!
        Me.Label6.Width = 1.6875!
        '
        'Label7
        '
        Me.Label7.Height = 0.1875!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0.0005838871!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-weight: bold"
        Me.Label7.Text = "7. PREV YR/MO TEST:"
        Me.Label7.Top = 16.531!
        Me.Label7.Width = 1.6875!
        '
        'Label8
        '
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.81864!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-weight: bold"
        Me.Label8.Text = "SECTION M - BAQ DATA"
        Me.Label8.Top = 15.13517!
        Me.Label8.Width = 2.25!
        '
        'Label9
        '
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 3.813084!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-weight: bold"
        Me.Label9.Text = "1. BAQ DEP TYPE:"
    End Sub

End Class
