using System;
using System.Drawing;

namespace JalvoRia.Xls
{
	/// <summary>
	/// 画像プロパティA(ImageType == 6,8以外)。ImageUtility　の中でも使用する
	/// </summary>
	public class IMAGEPROPERTIES
	{
		/// <summary>
		/// OLEオブジェクトであればtrue、通常ならば false
		/// </summary>
		public bool isOle = false;

		/// <summary>
		/// 色 
		/// </summary>
		public UInt32 foreColor = 0;

		/// <summary>
		///  透過
		/// </summary>
		public bool halfTrans = false;

		/// <summary>
		/// 無し
		/// </summary>
		public bool isNoFill = false;

		/// <summary>
		/// 線種
		/// /// 0 : Solid
		/// /// 1 : Dash
		/// /// 2 : Dot
		/// /// 3 : Dash Dot
		/// /// 4 : Dash Dot Dot
		/// </summary>
		public UInt16 lineStyle = 0;	//detail

		/// <summary>
		/// 始点側矢印種
		/// /// 0 : なし
		/// /// 1 : ▼
		/// /// 2 : ◆
		/// /// 3 : ■
		/// /// 4 : ◁
		/// /// 5 : ㇀
		/// /// 6 : ←
		/// /// 7 : ＜
		/// </summary>
		public UInt16 arrowStyleS = 0;

		/// <summary>
		/// 終点側矢印種
		/// /// 0 : なし
		/// /// 1 : ▼
		/// /// 2 : ◆
		/// /// 3 : ■
		/// /// 4 : ◁
		/// /// 5 : ㇀
		/// /// 6 : ←
		/// /// 7 : ＞
		/// </summary>
		public UInt16 arrowStyleE = 0;

		/// <summary>
		/// 始点側矢印サイズ
		/// /// 0 : 小
		/// /// 1 : 中
		/// /// 2 : 大
		/// </summary>
		public UInt16 arrowSizeS = 0;

		/// <summary>
		/// 終点側矢印サイズ
		/// /// 0 : 小
		/// /// 1 : 中
		/// /// 2 : 大
		/// </summary>
		public UInt16 arrowSizeE = 0;

		/// <summary>
		/// 線の破線種
		/// </summary>
		public UInt16 lineDash = 0;

		/// <summary>
		/// 線間隔
		/// </summary>
		public UInt16 angle = 0xffff;

		/// <summary>
		/// テキストボックスのMARGIN
		/// </summary>
		public Rectangle margin = new Rectangle(5,0,5,0);

		/// <summary>
		/// イエローポイント
		///（Ｙｑイエローポイントワード値＋100）／200 を半角数字に変換した数値
		///
		/// 0〜0.999999 
		/// 		ブロックアロー書式のﾀｲﾌﾟ（Lead：）
		/// 		ｸﾞﾗﾌｨｯｸ書式のｲｴﾛｰﾎﾟｲﾝﾄ(All:)						2013-2-5,00001
		///
		/// 0000FFFF以上 
		/// 		ブロックアロー書式以外のﾀｲﾌﾟ（Lead：）					2013-2-5,00002
		/// 		ｸﾞﾗﾌｨｯｸ書式以外のｲｴﾛｰﾎﾟｲﾝﾄ(1000,800,600,400,200,0:)			
		/// </summary>
		public UInt32 yellowPoint = 0xffffffff;

		/// <summary>
		/// ｸﾞﾗﾌｨｯｸ書式以外の標準色
		///（Fｓｔｄ標準色ワード値＋100）／200 を半角数字に変換した数値
		/// </summary>
		public UInt32 yellowPoint2 = 0xffffffff;


		/// <summary>
		/// 塡りつぶし効果
		///1 : 単色塗つぶし
		///2 : 手前側のみ単色塗つぶし(1:逆は任意で単色塗つぶし){2007に自動変換}
		///3 : パターン塗りつぶし+単色塗つぶし(1：パターンの色を任意入力 2:パターンの色を任意選択(左右)){2007に自動変換}
		///5 : 個別塗りつぶし
		///9 : 図形内操作 (Gif ,tiff関連で使用）
		///17 : 傾斜塗りつぶし(1:2:色の濃淡指定 3:効果 傾斜指定)
		///25 : パターン塗りつぶし（標準）(1:パターンの色を任意入力 2:パターンの色を任意選択(左右)) ※Excelの標準パターンの場合使用{2007に自動変換}
		///33 : パターン塗りつぶし（型指定）(1:パターンの色を任意入力 3:パターンの色を任意選択(左右)) ※Excelの標準パターンの場合使用{2007に自動変換}
		///37 :	4224h	(BIFF5) 
		///46 : パターン塗りつぶし（ユーザー定義）(1:パターンの色を任意入力 2:パターンの色を任意選択(左右))※ユーザ定義の場合使用{2007に自動変換}
		///
		///この値が17の場合で傾斜塗りつぶしの場合、個別色レコードを使用 1:2:3:個別色に色情報が入る
		/// </summary>
		public UInt16 fillEffect = 0xffff;

		/// <summary>
		/// 面の背景选択色（塗りつぶし無しの場合で背景色指定時）
		/// パターンの色の場合はR=0xff,G=0xff,B=0xffで指定され、後で菱形に白が塗りつぶされ、そのあと背景色が塗りつぶされる。
		/// </summary>
		public UInt32 backColor = 0x08000041;

		/// <summary>
		/// パターンNo(fillEffect=3の場合、1の1桁目が1).
		/// </summary>
		public UInt16 patternNo = 0xffff;

		/// <summary>
		///※この値が17の場合で傾斜塗りつぶしの場合 
		///gradation変数が 0 : 1色 1 2:2色
		///fillEffect == 17 の場合のみ使用
		/// </summary>
		public UInt16 gradation = 0xffff;

		/// <summary>
		///※この値が17の場合で傾斜塗りつぶしの場合 のそれぞれの効果
		///効果 variation変数内容
		///	上から下へ 0
		///	左右両方から中央へ  1 (中心から外へは2)
		///	格子 3
		///	縁から中央へ 5 (中央から外へは6)
		///fillEffect == 17 の場合のみ使用
		/// </summary>
		public UInt32 variation = 0xffffffff;

		/// <summary>
		/// 線の型タイプ{2007に自動変換}
		/// /// Upsweept Pens Thick wide point is at only top of line (Small)
		/// /// DownSweept Pens Thick wide point is at only bottm of line
		/// /// Double Sweept Pens Thick wide point is at top and bottom of line
		/// /// Thickthinbstart  Thick wide point is at start of line
		/// /// Thinthickbstart 
		/// /// Thickthinbmiddle Thick wide point is at middle of line
		/// /// Thinthickbmiddle
		/// /// Thickthinbend
		/// /// Thinthickbend
		/// /// Thickthinendend
		/// /// Thinthickendend
		/// /// HorizontalPens 0.232x0.232 inch line width with upright pen's direction
		/// /// VerticalPens 0.232x0.232 inch line width with the pen direction 45 degrees to the horizontal
		/// /// DiagonalPens (Large)
		///
		///
		/// / 1 :upsw 
		/// / 2 :downsw 
		/// / 3 :doublesw 
		///
		/// / 4 :thickthinbstart 
		/// / 5 :thinthickbstart 
		/// 
		/// / 6 :thickthinbmiddle 
		/// / 7 :thinthickbmiddle 
		///
		/// / 8 :thickthinbend 
		/// / 9 :thinthickbend 
		///
		/// /10 :thickthinendend 
		/// /11 :thinthickendend 
		///
		/// /12 :horizonuprights 
		/// /13 :vertsweeppens 
		/// /14 :diaglonalbuild 
		///
		///
		/// </summary>
		public UInt16 fixedType = 0xffff;

		/// <summary>
		/// 個別色.無い場合0xffffffff
		///1:2:3と色を持つ
		///1 個別色 1
		///2 個別色 2
		///3 個別色 3
		///
		/// fillEffect == 17 の場合のみ使用
		/// </summary>
		public UInt32 colorType = 0xffffffff;

		/// <summary>
		/// 線型の線色(線無しなら0xffffffff)
		/// </summary>
		public UInt32 lineForeColor = 0x08000040;

		/// <summary>
		/// 線型の線背景色(線無しなら0xffffffff)
		/// </summary>
		public UInt32 lineBackColor = 0x08000041;

		/// <summary>
		/// パターン .無い場合0xffff。この値が0xffffは線型のパターンが無い物で、0xfffeは実線。それ以外は不明
		/// </summary>
		public UInt16 linePattern = 0xffff;

		/// <summary>
		/// 線型の線幅(９５２５〜７６２００：EMU単位.デフォルトは9525)
		/// </summary>
		public UInt32 lineWidth = 9525;

		/// <summary>
		/// 画像のファイルパス名
		/// </summary>
		public string bitmapFile = "";

		/// <summary>
		/// 画像の座標情報
		/// </summary>
		public IMAGEPOSITION pos = new IMAGEPOSITION();

		/// <summary>
		/// テキスト情報
		/// </summary>
		public string textBoxStr = "";

		/// <summary>
		/// フォントNumber
		/// </summary>
		public UInt16 textFontNo = 0;

		/// <summary>
		/// 1 : 斜太横書き/縦書き横半角
		/// 2 : 縦横標準
		/// 3 : 4 : 5 : 6 : 7 : 8 : 9 : 10 : 11 : 12 : 13 : 14 : 15 : 16 : 17 : 18 : 19 : 20 : 21
		/// </summary>
		public UInt16 textGrbit = 0;

		/// <summary>
		/// テキストの方向 :0=横, 90=90度回転：右, 180= 逆さま, 270 = 90度回転:左, 
		/// 1=横!, 3 =  縦!
		/// </summary>
		public UInt16 text_rot = 0;

		/// <summary>
		/// WMFの元の大きさ
		/// </summary>
		public Rectangle wmfBounds = new Rectangle(0,0,32,32);

		/// <summary>
		///WMFのTWIP単位表示時の大きさ
		/// </summary>
		public Point wmfSize = new Point(295359,295310);

		/// <summary>
		/// wmfMode : 0(メタメタファイル),  1(SUM)
		/// </summary>
		public int wmfMode = 0;


		/*ボタン図形としての画像時*/

		/// <summary>
		/// ボタン図形 永続ビットフィールド
		/// </summary>
		public UInt32 grfPersistent = 0;
	}
}
