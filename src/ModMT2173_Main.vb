' Holds the program's shared state, plus a few name-lookup helpers and the startup routine. The
' state covers function-key codes, settings values, master-lookup objects, DataTables, parameter
' arrays for the detail and customer-range forms, report header structures and display colors.
' Main loads the company code and Oracle connection string from settings, opens the one shared
' connection and then runs the customer-range form. The store, customer, district and postal
' helpers read gintIni会社 or the forms' tables, so Main must have run before they are called.
Option Strict Off
Option Explicit On

Imports clsCommDB
Imports cls共通
Imports frmMASTER_GET
Imports Frm集計明細
Imports Frm顧客範囲
Module ModMT2173_Main

    ''' <summary>
    ''' Function-key identifiers. The values are not consecutive, but each constant has its own
    ''' value, so any of them can be used as a distinct key code.
    ''' </summary>
    Public Const C_F終了 As Integer = 1
    Public Const C_F中止 As Integer = 3
    Public Const C_F印刷 As Integer = 5
    Public Const C_F即印刷 As Integer = 6
    Public Const C_FＰＤＦ As Integer = 7
    Public Const C_FＣＳＶ As Integer = 8
    Public Const C_F実行 As Integer = 12
    Public Const C_F担当 As Integer = 13
    Public Const C_F設定 As Integer = 17

    Public gstrName As String = "NNS_MATE"
    Public gstrVER As String = "Ver 3.10 "
    Public gstrPGMID As String = "MT2173"

    '-◆- 2020/01/08 Mate不具合修正 -◆-
    '読込・書込パス保持
    Public gstrIniCSV_READ_PATHLast As String
    ''' <summary>
    ''' The last-used CSV read path and index, kept apart from the configured gstrIniCSV_READ_PATH.
    ''' </summary>
    Public gintIniCSV_READ_Last As Integer

    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    '-◆- 2020/01/08 Mate不具合修正 -◆-

    Public mcnnMate As New OracleClient.OracleConnection
    ''' <summary>
    ''' Created when the module loads and shared by all callers. The lookup helpers below set inputs
    ''' on these objects and read their results back, so each lookup overwrites the inputs and
    ''' results of the one before it.
    ''' </summary>
    Public gobjCommDB As New mclsCommDB
    Public gobjTenpo As New clsTENPO.mclsTENPO
    Public gobjBunri As New clsBUNRI.mclsBUNRI
    Public gobjBumon As New clsBUMON.mclsBUMON
    Public gobjSystm As New clsSYSTM.mclsSYSTM
    Public gobjTanto As New clsTANTO.mclsTANTO
    Public gobjSyohn As New clsSYOHN.mclsSYOHN
    Public gobjKmf As New clsKMF.mclsKMF
    Public gobjZipmf As New clsZIPMF.mclsZIPMF
    Public gobjSName As New clsSNAME.mclsSNAME
    Public gobjPassWord As New mFrmPassWord
    Public gobj日付管理 As New mCls日付管理
    Public gFrmMs_Get As New mfrmMASTER_GET
    Public gFrm集計明細 As New mFrm集計明細
    Public gFrm顧客範囲 As New mFrm顧客範囲
    '*************************************************************
    '共通変数
    '*************************************************************
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String

    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
    Public gintIniTotalPage As Integer

    Public gstrAPL_PATH As String

    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer


    Public gint期首 As Integer
    Public gint締日 As Integer
    '帳票存在チェック用ＰＧＭＩＤ
    Public gintPrintType As Integer

    '*** 項目単位設定（true：複数、   ＠）***
    Public gblnItemTenpo As Boolean

    '*** 全店（true：複数、   ＠）***
    Public gblnAllTenpo As Boolean

    ''' <summary>
    ''' One row of figures keyed by store, sub code and customer, with quantity, sales total and
    ''' budget amounts held as Decimal.
    ''' </summary>
    Public Structure UriData

        Dim intTENPO As Integer
        Dim intSUB As Integer
        Dim lngKYAKU As Long
        Dim decKosu As Decimal
        Dim decUrkei As Decimal
        Dim decYosan As Decimal
    End Structure
    Public gItemData As UriData

    ''' <summary>
    ''' The gcolF and gcolB colors come in pairs by mode (表示, 即印字, PDF, CSV): F is the strong shade
    ''' and B the pale shade of the same hue.
    ''' </summary>
    Public gcolF表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(40, 255, 40)
    Public gcolF即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)
    Public gcolFＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)
    Public gcolFＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)
    Public gcolB表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 190)
    Public gcolB即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)
    Public gcolBＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)
    Public gcolBＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)

    '使用データセット
    Public gdtbMain As New DataTable
    Public gdtbKyaku As New DataTable
    Public gdtbTenpoTotal As New DataTable

    Public gcntFP As New cntFkeyPanel.cntFkeyPanel

    ''' <summary>
    ''' Item-kind identifiers from 1 to 14, each value different.
    ''' </summary>
    Public Const c_店舗 As Integer = 1
    Public Const C_年月 As Integer = 2
    Public Const C_日付 As Integer = 3
    Public Const C_分類 As Integer = 4
    Public Const C_部門 As Integer = 5
    Public Const C_商品 As Integer = 6
    Public Const C_得意先 As Integer = 7
    Public Const C_誕生基準日 As Integer = 8
    Public Const C_年齢 As Integer = 9
    Public Const C_生年月日 As Integer = 10
    Public Const C_地区 As Integer = 11
    Public Const C_ランク As Integer = 12
    Public Const C_郵便 As Integer = 13
    Public Const C_順位 As Integer = 14


    Public gdtbTenpo As New DataTable
    Public gdtbDbnri As New DataTable
    Public gdtbBunri As New DataTable
    Public gdtbBumon As New DataTable
    Public gdtbSiire As New DataTable
    Public gdtbMaker As New DataTable
    Public gdtbTanto As New DataTable
    Public gdtbSyohn As New DataTable
    Public gdtbKmf As New DataTable
    Public gdtbClass As New DataTable

    ''' <summary>
    ''' VB array bounds are upper indices, so (20) gives 21 elements, numbered 0 to 20; the same
    ''' holds for each array declared below.
    ''' </summary>
    Public gPara基本明細(20) As mFrm集計明細.基本項目
    Public gpara明細明細(12) As mFrm集計明細.明細項目
    Public gpara取得明細(50) As mFrm集計明細.取得項目
    Public gparaソート明細(5) As mFrm集計明細.ソート項目

    Public gudtCommandData(5) As mFrm顧客範囲.Command項目
    Public gHeaderTitle As String

    ''' <summary>
    ''' Sized by C_ヘッダー4 (4), so indices 0 to 4 exist. A module-level constant can be used here even
    ''' though it is declared further down.
    ''' </summary>
    Public gudt帳票ヘッダー項目Data(C_ヘッダー4) As 帳票ヘッダー項目

    Public Structure 帳票ヘッダー項目
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
        Public mstrHeaderNm15 As String
        Public mstrHeaderNm16 As String
        Public mstrHeaderNm17 As String
        Public mstrHeaderNm18 As String
        Public mstrHeaderNm19 As String
        Public mstrHeaderNm20 As String
        Public mstrHeaderNm21 As String
        Public mstrHeaderNm22 As String
        Public mstrHeaderNm23 As String
        Public mstrHeaderNm24 As String
        Public mstrHeaderNm25 As String
        Public mstrHeaderNm26 As String
        Public mstrHeaderNm27 As String
        Public mstrHeaderNm28 As String
        Public mstrHeaderNm29 As String
        Public mstrHeaderNm30 As String
    End Structure

    Public Const C_チェック1 As Integer = 1
    Public Const C_チェック2 As Integer = 2
    Public Const C_ラジオ1 As Integer = 1
    Public Const C_ラジオ2 As Integer = 2
    Public Const C_ラジオ3 As Integer = 3

    ''' <summary>
    ''' The radio-button data reuses the checkbox structure. Its bounds come from C_チェック2 and
    ''' C_ラジオ3, giving 3 and 4 elements.
    ''' </summary>
    Public gudtチェックボックス項目Data(C_チェック2) As mFrm顧客範囲.チェックボックス項目
    Public gudtラジオボックス項目Data(C_ラジオ3) As mFrm顧客範囲.チェックボックス項目
    Public gudt項目Data(20) As mFrm顧客範囲.項目

    Public gintRbnFlag As Integer

    Public g日付管理 As New mCls日付管理
    ''' <summary>
    ''' Fourteen entries, indices 0 to 13, each holding two start/end pairs of integer dates.
    ''' </summary>
    Public gudtDataHani(13) As DateHani

    Public Structure DateHani

        Dim intDate_S As Integer
        Dim intDate_E As Integer
        Dim intDate_ZS As Integer
        Dim intDate_ZE As Integer
    End Structure

    '２次元集計グループ
    Public Const C_ヘッダー1 As Integer = 1
    Public Const C_ヘッダー2 As Integer = 2
    Public Const C_ヘッダー3 As Integer = 3
    Public Const C_ヘッダー4 As Integer = 4

    ''' <summary>
    ''' Thirteen running totals, indices 0 to 12.
    ''' </summary>
    Public gdecTotal(12) As Decimal

    'add 2012/03/20
    Public gstrPrinterNm As String
    Public gHandle As IntPtr
    Public mblnFromTo As Boolean

    Public gint小計Type As Integer
    Public gint推移Type As Integer
    Public gintRituType As Integer

    ''' <summary>
    ''' Type values 0 and 1.
    ''' </summary>
    Public Const C_基本 As Integer = 0
    Public Const C_バラ As Integer = 1

    ''' <summary>
    ''' Looks the code up in the customer-range form's store table, not in the module's gdtbTenpo.
    ''' Rows.Find needs that table to have a primary key set, or it throws. An unknown code returns
    ''' "".
    ''' </summary>
    Public Function gFnc店舗名称取得(ByVal intCd As Integer) As String
        Dim drFind As Data.DataRow
        Dim aryKeys() As Object
        Dim strNM As String = ""

        ReDim aryKeys(0)

        aryKeys(0) = intCd
        drFind = gFrm顧客範囲.gdtbTenpo.Rows.Find(aryKeys)
        If drFind Is Nothing Then
            strNM = ""
        Else
            strNM = drFind.Item("NM")
        End If
        gFnc店舗名称取得 = strNM


    End Function

    ''' <summary>
    ''' Sets the shared company code and the customer code on gobjKmf. The name comes back only when
    ''' fncKmf_Check returns True; otherwise the result is "".
    ''' </summary>
    Public Function gFnc顧客名称取得(ByVal lngKYAKU As Long) As String
        Dim strRtn As String = ""

        With gobjKmf
            .mintKaisya = gintIni会社
            .mlngCd = lngKYAKU
            If .fncKmf_Check = True Then
                strRtn = .mstrKmf_Name
            End If
        End With

        gFnc顧客名称取得 = strRtn

    End Function

    ''' <summary>
    ''' Always queries main code 90 of gobjSName, with intSUB as the sub code, under the current
    ''' company. If the check fails, the result is "".
    ''' </summary>
    Public Function gFnc地区名称取得(ByVal intSUB As Integer) As String
        Dim strRtn As String = ""

        With gobjSName
            .mintKaisya = gintIni会社
            .mintMain = 90
            .mlngSub = intSUB
            If .fncSname_Check = True Then
                strRtn = .mstrSname_Name
            End If
        End With

        gFnc地区名称取得 = strRtn
    End Function

    ''' <summary>
    ''' Returns "" whenever fncZIPMF_Check fails. Unlike the other lookups, this one sets no company
    ''' code.
    ''' </summary>
    Public Function gFnc郵便名称取得(ByVal strSUB As String) As String
        Dim strRtn As String = ""
        Dim intCd As Integer

        ' Takes at most the first 8 characters and drops hyphens, so "123-4567" becomes 1234567.
        ' An empty or non-numeric remainder gives code 0, which finds no name.
        Integer.TryParse(Replace(Mid(strSUB, 1, 8), "-", ""), intCd)
        With gobjZipmf
            .mintCD = intCd
            If .fncZIPMF_Check = True Then
                strRtn = .mstrZIPMF_Name
            End If
        End With

        gFnc郵便名称取得 = strRtn
    End Function

    ''' <summary>
    ''' Order matters here. The company code must be set first because the lookup helpers read it,
    ''' and the connection must be open before the form loads data. If Open throws, the form is
    ''' never shown. Application.Run blocks until the customer-range form closes.
    ''' </summary>
    Public Sub Main()
        gintIni会社 = My.Settings.会社
        gstrIniオラクル = My.Settings.オラクル
        mcnnMate.ConnectionString = gstrIniオラクル
        mcnnMate.Open()
        Application.Run(gFrm顧客範囲)
    End Sub

End Module
