Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SD010_ZALSALIO.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to パワーモニタ用KPMの型式選択.
        '''</summary>
        Friend ReadOnly Property AboutboxTitle() As String
            Get
                Return ResourceManager.GetString("AboutboxTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 確認.
        '''</summary>
        Friend ReadOnly Property Caption_Confirm() As String
            Get
                Return ResourceManager.GetString("Caption_Confirm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to エラー.
        '''</summary>
        Friend ReadOnly Property Caption_Error() As String
            Get
                Return ResourceManager.GetString("Caption_Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 情報.
        '''</summary>
        Friend ReadOnly Property Caption_Information() As String
            Get
                Return ResourceManager.GetString("Caption_Information", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 内部エラー.
        '''</summary>
        Friend ReadOnly Property Caption_InternalError() As String
            Get
                Return ResourceManager.GetString("Caption_InternalError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to いいえ.
        '''</summary>
        Friend ReadOnly Property Caption_No() As String
            Get
                Return ResourceManager.GetString("Caption_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 通知.
        '''</summary>
        Friend ReadOnly Property Caption_Notice() As String
            Get
                Return ResourceManager.GetString("Caption_Notice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 質問.
        '''</summary>
        Friend ReadOnly Property Caption_Question() As String
            Get
                Return ResourceManager.GetString("Caption_Question", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to パワーモニタ用KPMの型式選択.
        '''</summary>
        Friend ReadOnly Property Caption_SD010() As String
            Get
                Return ResourceManager.GetString("Caption_SD010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 警告.
        '''</summary>
        Friend ReadOnly Property Caption_Warning() As String
            Get
                Return ResourceManager.GetString("Caption_Warning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to はい.
        '''</summary>
        Friend ReadOnly Property Caption_Yes() As String
            Get
                Return ResourceManager.GetString("Caption_Yes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 次から表示しない.
        '''</summary>
        Friend ReadOnly Property chk_dontconfirmnexttime() As String
            Get
                Return ResourceManager.GetString("chk_dontconfirmnexttime", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E001: エラーが発生しました.
        '''</summary>
        Friend ReadOnly Property Msg_InternalError001() As String
            Get
                Return ResourceManager.GetString("Msg_InternalError001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E002: エラーが発生しました. {0}.
        '''</summary>
        Friend ReadOnly Property Msg_InternalError002() As String
            Get
                Return ResourceManager.GetString("Msg_InternalError002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M002: 測定条件を読み込みました。.
        '''</summary>
        Friend ReadOnly Property Msg001() As String
            Get
                Return ResourceManager.GetString("Msg001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to [Test item]
        '''  周波数 :
        '''  電圧 :
        '''  ピーク率 :
        '''発熱 :有
        '''[Criteria]
        '''  周波数 :
        '''  電圧 :
        '''  ピーク率: ≦1.5
        '''THD : ≦20[%].
        '''</summary>
        Friend ReadOnly Property Msg0011() As String
            Get
                Return ResourceManager.GetString("Msg0011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;KPM型式等&gt;
        '''　２．Date  :2014/02/04.
        '''</summary>
        Friend ReadOnly Property Msg0012() As String
            Get
                Return ResourceManager.GetString("Msg0012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M003: 測定条件ファイルは存在しません。.
        '''</summary>
        Friend ReadOnly Property Msg002() As String
            Get
                Return ResourceManager.GetString("Msg002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to [1. KPM状態]
        '''  負荷状態				        :【稼働/停止中】
        '''  異常有無				        :【有無】
        '''  最大電流[A]			:【異常時の最大値】
        '''  提供の可否は状態			:【正常/異常】
        '''  フィルタ[未]			        :【正常/異常】
        '''
        '''[2. 機能検査]  /*最大電流と考えるが未決定*/
        '''  Imax出力				        :【正常/異常】
        '''  VT電圧				        :【正常/異常】
        '''  KPM状態記録始動		:【正常/異常】
        '''
        '''[3. 要因検査]
        '''  PCR/CVCF				        :【正常/異常】
        '''  ケーブル接続			:【正常/異常】
        '''  モニタ状態復帰		:【正常/異常】
        '''  Power Monitor(Control)	:【正常/異常】
        '''  Power Monitor(ZALSALIO)	:【正常/異常】
        '''  LOCK/ERROR[未]		                        :【正常/異常】
        '''  SOFTWARE Factor	:【正常/異常】
        '''  KPMノイズ				                :【正常/異常】.
        '''</summary>
        Friend ReadOnly Property Msg0021() As String
            Get
                Return ResourceManager.GetString("Msg0021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to [背景の状況]
        ''' 1.アース金が固定して状態での測定してます。
        ''' 2.「DC線、CVCF線」の線は固定されます。.
        '''</summary>
        Friend ReadOnly Property Msg0022() As String
            Get
                Return ResourceManager.GetString("Msg0022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M004: {0}を音源に設定しました。.
        '''</summary>
        Friend ReadOnly Property Msg003() As String
            Get
                Return ResourceManager.GetString("Msg003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E005: バッファが空です。.
        '''</summary>
        Friend ReadOnly Property Msg004() As String
            Get
                Return ResourceManager.GetString("Msg004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W001: 波形を確認してください。.
        '''</summary>
        Friend ReadOnly Property Msg005() As String
            Get
                Return ResourceManager.GetString("Msg005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W006: 全データ保存完了.
        '''</summary>
        Friend ReadOnly Property Msg006() As String
            Get
                Return ResourceManager.GetString("Msg006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W007: 全データ選択解除.
        '''</summary>
        Friend ReadOnly Property Msg007() As String
            Get
                Return ResourceManager.GetString("Msg007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E008: 測定を開始できません.
        '''</summary>
        Friend ReadOnly Property Msg008() As String
            Get
                Return ResourceManager.GetString("Msg008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M009: 測定結果を読み込みました.
        '''</summary>
        Friend ReadOnly Property Msg009() As String
            Get
                Return ResourceManager.GetString("Msg009", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E010: 測定結果ファイルを読み込み失敗しました.
        '''</summary>
        Friend ReadOnly Property Msg010() As String
            Get
                Return ResourceManager.GetString("Msg010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E011: 最大負荷となるように設定してください.
        '''</summary>
        Friend ReadOnly Property Msg011() As String
            Get
                Return ResourceManager.GetString("Msg011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W012: 不正な入力を修正し、入力項目の背景を確認してください.
        '''</summary>
        Friend ReadOnly Property Msg012() As String
            Get
                Return ResourceManager.GetString("Msg012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W013: 規格外データレポートの作成を中止しました.
        '''</summary>
        Friend ReadOnly Property Msg013() As String
            Get
                Return ResourceManager.GetString("Msg013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W014: 設定を保存できません.
        '''</summary>
        Friend ReadOnly Property Msg014() As String
            Get
                Return ResourceManager.GetString("Msg014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M015: 設定が保存されました.
        '''</summary>
        Friend ReadOnly Property Msg015() As String
            Get
                Return ResourceManager.GetString("Msg015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E016: ファイルを開けません.
        '''</summary>
        Friend ReadOnly Property Msg016() As String
            Get
                Return ResourceManager.GetString("Msg016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 環境に問題があります. 必要なアイテムをコントロールパネルからアンインストールしてください：
        '''Microsoft SQL Server Compact 4.0 日本語 SP1 x86
        ''' Microsoft SQL Server Compact 4.0 SP1 x64 日本語.
        '''</summary>
        Friend ReadOnly Property Msg017() As String
            Get
                Return ResourceManager.GetString("Msg017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 作成中…警告アイコン.
        '''</summary>
        Friend ReadOnly Property Msg0171() As String
            Get
                Return ResourceManager.GetString("Msg0171", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M018: レポート作成が完了しました.
        '''</summary>
        Friend ReadOnly Property Msg018() As String
            Get
                Return ResourceManager.GetString("Msg018", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E018A: エラー発生.
        '''</summary>
        Friend ReadOnly Property Msg018A() As String
            Get
                Return ResourceManager.GetString("Msg018A", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E019: レポートが作成できません.
        '''</summary>
        Friend ReadOnly Property Msg019() As String
            Get
                Return ResourceManager.GetString("Msg019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E020: フレームの最大数を超えました.
        '''</summary>
        Friend ReadOnly Property Msg020() As String
            Get
                Return ResourceManager.GetString("Msg020", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E021: 波形データファイルを作成できません.
        '''</summary>
        Friend ReadOnly Property Msg021() As String
            Get
                Return ResourceManager.GetString("Msg021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M022: Power Monitor は正常です.
        '''</summary>
        Friend ReadOnly Property Msg022() As String
            Get
                Return ResourceManager.GetString("Msg022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M023: Power Monitor 異常.
        '''</summary>
        Friend ReadOnly Property Msg023() As String
            Get
                Return ResourceManager.GetString("Msg023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M024: Power Monitor は個評価されました.
        '''</summary>
        Friend ReadOnly Property Msg024() As String
            Get
                Return ResourceManager.GetString("Msg024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M025: Power monitor は不安定です.
        '''</summary>
        Friend ReadOnly Property Msg025() As String
            Get
                Return ResourceManager.GetString("Msg025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W026: ZALSALIO からのノイズをチェックします.
        '''</summary>
        Friend ReadOnly Property Msg026() As String
            Get
                Return ResourceManager.GetString("Msg026", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W027: KPM型式とソース側のKPM型式が異なっています. 
        '''選択した計測条件を認識しません.
        '''kPC95シリーズN計測条件ファイル.
        '''</summary>
        Friend ReadOnly Property Msg027() As String
            Get
                Return ResourceManager.GetString("Msg027", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to KPC95シリーズN測定条件ファイル.
        '''</summary>
        Friend ReadOnly Property Msg028() As String
            Get
                Return ResourceManager.GetString("Msg028", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to KPC95シリーズFAR測定条件ファイル.
        '''</summary>
        Friend ReadOnly Property Msg029() As String
            Get
                Return ResourceManager.GetString("Msg029", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W030: ZALSALIO はデータの 90% セッテイングを完了していません.
        '''</summary>
        Friend ReadOnly Property Msg030() As String
            Get
                Return ResourceManager.GetString("Msg030", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W031: データ表示クリアしようとしている状態です.
        '''データをクリアする場合は、プリントする..
        '''</summary>
        Friend ReadOnly Property Msg0301() As String
            Get
                Return ResourceManager.GetString("Msg0301", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E031A: リンク設定に失敗しました.
        '''</summary>
        Friend ReadOnly Property Msg031() As String
            Get
                Return ResourceManager.GetString("Msg031", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M032: ZALSALIO の通信が確立しました.
        '''</summary>
        Friend ReadOnly Property Msg032() As String
            Get
                Return ResourceManager.GetString("Msg032", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E033: ZALSALIO の通信が失敗しました.
        '''</summary>
        Friend ReadOnly Property Msg033() As String
            Get
                Return ResourceManager.GetString("Msg033", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M034: ZALSALIO の通信が失敗しました.
        '''</summary>
        Friend ReadOnly Property Msg034() As String
            Get
                Return ResourceManager.GetString("Msg034", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E035: Power Monitor は間違った接続です. 
        '''Computer-Power Monitor ケーブルを接続してください.
        '''</summary>
        Friend ReadOnly Property Msg035() As String
            Get
                Return ResourceManager.GetString("Msg035", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W036: この設定は変更されません. 
        '''1. Power Monitor - ZALSALIO 変更が失敗しました.
        '''</summary>
        Friend ReadOnly Property Msg036() As String
            Get
                Return ResourceManager.GetString("Msg036", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W037: Power Monitor は確認されます. 
        '''接続してください.
        '''</summary>
        Friend ReadOnly Property Msg037() As String
            Get
                Return ResourceManager.GetString("Msg037", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W038: Power Monitor 4000シリーズを接続してください. 
        '''USBケーブル.
        '''各計測KPM指はR030K以降なり.
        '''</summary>
        Friend ReadOnly Property Msg038() As String
            Get
                Return ResourceManager.GetString("Msg038", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M039: さらに1つの波形情報は表示されてません.
        '''</summary>
        Friend ReadOnly Property Msg039() As String
            Get
                Return ResourceManager.GetString("Msg039", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M040: 新しい1つの波形が追加されました.
        '''</summary>
        Friend ReadOnly Property Msg040() As String
            Get
                Return ResourceManager.GetString("Msg040", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W041: ファイルに90%のデータが書き込まれます. 
        '''続行するにはデータをファイルへ保存してください.
        '''</summary>
        Friend ReadOnly Property Msg041() As String
            Get
                Return ResourceManager.GetString("Msg041", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E042: Seed  ファイルは存在しません.
        '''</summary>
        Friend ReadOnly Property Msg042() As String
            Get
                Return ResourceManager.GetString("Msg042", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &apos;.EXEF $で$SD010_ZALSALIO.exe$の実行に失敗しました
        '''Sd010_KPMが実行中です.
        '''</summary>
        Friend ReadOnly Property Msg0421() As String
            Get
                Return ResourceManager.GetString("Msg0421", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E043: ZALSALIO 型式&apos;$%1&apos;ではファイルが存在しません.
        '''</summary>
        Friend ReadOnly Property Msg043() As String
            Get
                Return ResourceManager.GetString("Msg043", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E044: wave インフォメーションファイル &apos;%1&apos; は存在しません.
        '''</summary>
        Friend ReadOnly Property Msg044() As String
            Get
                Return ResourceManager.GetString("Msg044", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E044-1: 計測を開始できません.
        '''</summary>
        Friend ReadOnly Property Msg0441() As String
            Get
                Return ResourceManager.GetString("Msg0441", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M044-2: レジストリを設定してください.
        '''</summary>
        Friend ReadOnly Property Msg0442() As String
            Get
                Return ResourceManager.GetString("Msg0442", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E045: フォルダ&apos;%1&apos;はインストールを許可されていません. 
        '''既存のフォルダ を使用してください.
        '''</summary>
        Friend ReadOnly Property Msg045() As String
            Get
                Return ResourceManager.GetString("Msg045", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E046: フォルダ &apos;%1&apos; は存在しません. インストレーションを修正してください.
        '''</summary>
        Friend ReadOnly Property Msg046() As String
            Get
                Return ResourceManager.GetString("Msg046", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W047: naviWriter.iniファイルは他のアプリケーションによって使用されています.
        '''</summary>
        Friend ReadOnly Property Msg047() As String
            Get
                Return ResourceManager.GetString("Msg047", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W048:  初期化ファイル&apos;naviWriter.iniは破損しており読み込めません.デフォルト設定にて起動します
        '''</summary>
        Friend ReadOnly Property Msg048() As String
            Get
                Return ResourceManager.GetString("Msg048", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E049: KPMのモデル変更中にエラーが起こり、中止されました.
        '''</summary>
        Friend ReadOnly Property Msg049() As String
            Get
                Return ResourceManager.GetString("Msg049", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E050: KPMはモデル変更中にエラーが起こり、中止されました.
        '''</summary>
        Friend ReadOnly Property Msg050() As String
            Get
                Return ResourceManager.GetString("Msg050", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M051: Power Monitorの測定値は%1です.
        '''</summary>
        Friend ReadOnly Property Msg051() As String
            Get
                Return ResourceManager.GetString("Msg051", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to M052: 計器ホスト%1が検出されました.
        '''</summary>
        Friend ReadOnly Property Msg052() As String
            Get
                Return ResourceManager.GetString("Msg052", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to W053: 測定者の識別番号が入力されていません.
        '''</summary>
        Friend ReadOnly Property Msg053() As String
            Get
                Return ResourceManager.GetString("Msg053", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E054: 測定プログラムバージョンのAPI-Xを要求し、中止します.
        '''</summary>
        Friend ReadOnly Property Msg054() As String
            Get
                Return ResourceManager.GetString("Msg054", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 日本語での入力をお願いします.
        '''</summary>
        Friend ReadOnly Property NoticeOfOnlyJapanese() As String
            Get
                Return ResourceManager.GetString("NoticeOfOnlyJapanese", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to KPM計測対象項目を変更します..
        '''</summary>
        Friend ReadOnly Property Tooltip_Configuration() As String
            Get
                Return ResourceManager.GetString("Tooltip_Configuration", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to KPM測定条件ファイルを読み込みます..
        '''</summary>
        Friend ReadOnly Property Tooltip_LoadConditionFile() As String
            Get
                Return ResourceManager.GetString("Tooltip_LoadConditionFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to KPM測定結果ファイルを読み込みます..
        '''</summary>
        Friend ReadOnly Property Tooltip_LoadTestResultFile() As String
            Get
                Return ResourceManager.GetString("Tooltip_LoadTestResultFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to KPM新測定を行います..
        '''</summary>
        Friend ReadOnly Property Tooltip_StartNewMeasurement() As String
            Get
                Return ResourceManager.GetString("Tooltip_StartNewMeasurement", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
