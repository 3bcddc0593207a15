Namespace IfcMaker
''' <summary>
''' Program-wide licence and serial settings, shared by every form.
''' </summary>
Module ProtectGlobalValue
    ''''一般保護'''
    'プロテクトスイッチ(１でプロテクトON,0でプロテクトOFF)
    Public Const Protect_Sw As Integer = 1

    '和暦印刷か否か等のフラグ
    Public SP_MODE As Integer

    'ライセンス暗号表
    Public Const Cheng_Code As String = "YOUR_LICENSE_CODE_TABLE"

    'シリアルナンバー保存用グローバル変数群
    Public key_tbl(36) As String            '合成キーテーブル
    Public Srial_No As String               '製造番号（ex.022-0012）
    Public gPassName As String = "IFMKA"    'パスへの追加サフィックス名称

    ''''条件付き保護''''
    Public Const ModeNotNet As Boolean = False


    '''条件付き保護変数''''
    Public g_WebLicense As AECLicense2.Class1      'ライセンス用のオブジェクト
    Public g_UserID As String               'ユーザID
    Public g_UserPass As String             'ユーザパスワード
    Public g_UserName As String             'ユーザ企業名称
    Public g_PDC As Integer                 'ライセンス
    Public g_UserPcno As String             'PC番号
    ''' <summary>
    ''' Starts False, so the version check counts as not yet done.
    ''' </summary>
    Public g_VerCheckFlag As Boolean        'バージョンチェック実施済みフラグ

    ''' <summary>
    ''' Both start at 226, so the current and older versions share one number until reassigned.
    ''' </summary>
    Public ProgramNum As Long = 226    'SoftWareNumber
    Public ProgramNum_old As Long = 226    'SoftWareNumber（旧ver）

    ''' <summary>
    ''' Starts at 0, which its own list gives as no protection, until assigned.
    ''' </summary>
    Public NetMode As Integer               '保護モード（０：保護レス　１：ネット認証(１台限定)　２：ネット認証（ドングル有り）　３：ＣＤ認証　４：　Ver-Up
    Public Expiry As ExpiryForm             'ネット認証用期限認証フォーム
End Module
End Namespace


''''注意書き'''
'共通使用する場合においてもライセンス関連はシリアルナンバー毎に認証を再度行うことが必要。
'顧客によってライセンスが異なることが想定されるため分岐する場合、顧客毎にライセンス関連のコードは
'異なる必要がある場合は以下のコード部分を別々に作る必要があり注意を要す
'In case of Net licensing　代理発行用バージョンとの構成を共有しユーザデータベースのライセンス認証フラグを変更
'するにより分岐することが望ましい。期限未満・SDK機能変更などに伴う認証B発行・顧客の追加要求等への対応が必要。
'なお　nc認証はシリアルナンバー毎に行われるため、例えおなじ顧客のパスの分岐としても一つのvcsプロジェクト
'内で2つのnclicenseをもつことはできない。よつて異なるライセンスに関連するコードについては別々のvcsプロジェクト
'に属さなければならない
