Option Strict Off
Option Explicit On
''' <summary>
''' These declarations have no bodies, and every call goes straight into TUSBCNE1.DLL. The runtime
''' looks the DLL up at the first call rather than at startup, so a missing DLL only fails when a
''' function is first used. Every function takes a device id of 0 to 3. Per-channel calls take ch 0
''' for ch1 and 1 for ch2. Success is 0 for every function except Tusbs03cne1_Device_Open, which
''' returns the number of valid devices, so an Open result must not be tested against 0.
''' Tusbs03cne1_Device_Close(-1) closes every device. The pointer arguments are declared ByRef, so
''' the DLL writes its results into the caller's variables. Option Strict Off lets callers pass
''' Integer values to the Byte and Short parameters, which are narrowed implicitly. In a count read
''' by ReadCount or ReadCountCh, bit 27 (mask &amp;H8000000) marks minus rotation. Bit 26 (mask
''' &amp;H4000000) marks that the count is still being acquired.
''' </summary>
Public Module TUSBCNE1
	'※ 本ヘッダファイルストーリは Visual Basic 6.0 におけるド－キュメントエリアにおける宣言の一覧である。
	'※ よって、サブルーチン本体の処理は記述されていない。
	'
	'　　元宣言  :  long  Tusbs03cne1_Device_Open( int  id );
	'
	'  機能    :  デバイスをオープンする
	'  説明    :  引数は、UINT id = 0 ～ 3 まで
	'  戻り値  :  正常終了 = 有効デバイス数が返る
	'             異常終了 = それ以外の数
	Public Declare Function Tusbs03cne1_Device_Open Lib "TUSBCNE1.DLL" (ByVal id As Short) As Short
	'
	'　　元宣言  :  void  Tusbs03cne1_Device_Close( int  id );
	'
	'  機能    :  デバイスをクローズする
	'  説明    :  UINT id = 0 ～ 3 まで
	'             引数 = -1 で全てのデバイスをクローズする
	'             全てのクローズ作業を行う関数
	'  戻り値  :  なし
	Public Declare Sub Tusbs03cne1_Device_Close Lib "TUSBCNE1.DLL" (ByVal id As Short)
	'
	'　　元宣言  :  long  Tusbs03cne1_InputInverter( int  id, unsigned char  ch, unsigned char  A, unsigned char  B, unsigned char  Z );
	'
	'  機能    :  インプットのインバート指定をする
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             インバート 0 = ノーマル、 1 = インバート
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_InputInverter Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal A As Byte, ByVal B As Byte, ByVal Z As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_OutputInverter( int  id, unsigned char  ch, unsigned char  OUT1, unsigned char  OUT2 );
	'
	'  機能    :  アウトプットのインバート指定をする
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             インバート 0 = ノーマル、 1 = インバート
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_OutputInverter Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal OUT1 As Byte, ByVal OUT2 As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_OutputMode( int  id, unsigned char  ch, unsigned char  MODE1, unsigned char  MODE2 );
	'
	'  機能    :  アウトプットするデータの種類を指定する
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             得たいデータの指定 : 1 = 得る、 0 = 得ない( Default 0x01 : カウント値のみの取得 )
	'             OUTDATA_NO1  0x80   カウント値　(4byte)
	'             OUTDATA_NO2  0x40   ステータスデータ　(1byte)
	'             OUTDATA_NO3  0x20   エレーパルス通過数カウント　(4byte)
	'             OUTDATA_NO4  0x10   シリアル出力　(不定)
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_OutputMode Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal MODE1 As Byte, ByVal MODE2 As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_SelClearEvent( int  id, unsigned char  ch, unsigned char  eventtype );
	'
	'  機能    :  クリアイベントを選択する
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             0 ～ 7 で指定
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_SelClearEvent Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal eventtype As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_SelMultiplier( int  id, unsigned char  ch, unsigned char  multiple );
	'
	'  機能    :  エンコーダの種類を指定する
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             1,2,4 ( 1相、2相、4相 ) で指定
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_SelMultiplier Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal multiple As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_SetLimitter( int  id, unsigned char  ch, unsigned char  minlim, unsigned char  maxlim );
	'
	'  機能    :  リミット値を設定する
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             0 = ON, 1 = OFF
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_SetLimitter Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal minlim As Byte, ByVal maxlim As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_WritePresetData( int  id, unsigned char  ch, long*  data );
	'
	'  機能    :  プリセットカウンタに値を設定する
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             数値の設定
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_WritePresetData Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByRef data As Integer) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_ForcedClear( int  id, unsigned char  ch );
	'
	'  機能    :  エンコーダカウンタをクリアする
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_ForcedClear Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_RunStop( int  id, unsigned char  ch, unsigned char  runstop );
	'
	'  機能    :  カウント動作を開始する
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             0(スタート時) と 1(停止時) を指定
	'  戻り値  :  正常終了 = 0 が返る
	Public Declare Function Tusbs03cne1_RunStop Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal runstop As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_ReadCount( int  id, long*  data, unsigned char*  dir );
	'
	'  機能    :  全てのカウント値を読む
	'  説明    :  UINT id = 0 ～ 3 まで
	'             カウント値( さんざんSystemC で見てきたものと同じ )
	'             DWORD 型
	'             bit27 = 1 : マイナス回転を示す、 0 : プラス回転
	'             bit26 = 1 : ビジー状態 (カウント値を取得中 )
	'  戻り値  :  正常終了 = 0 が返る、異常終了 = それ以外の値が返る
	Public Declare Function Tusbs03cne1_ReadCount Lib "TUSBCNE1.DLL" (ByVal id As Short, ByRef data As Integer, ByRef dir As Byte) As Short
	'
	'　　元宣言  :  long  Tusbs03cne1_ReadCountCh( int  id, unsigned char  ch, long*  data, unsigned char*  dir );
	'
	'  機能    :  チャンネルごとのカウント値を読む
	'  説明    :  UINT id = 0 ～ 3 まで
	'             UCH ch = 0(ch1) と 1(ch2) を指定
	'             引数については Tusbs03cne1_ReadCount() と同じ
	'  戻り値  :  正常終了 = 0 が返る、異常終了 = それ以外の値が返る
	Public Declare Function Tusbs03cne1_ReadCountCh Lib "TUSBCNE1.DLL" (ByVal id As Short, ByVal ch As Byte, ByRef data As Integer, ByRef dir As Byte) As Short
End Module
