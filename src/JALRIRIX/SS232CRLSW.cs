using System;
using System.Runtime.InteropServices;
using System.Text;

namespace JALRIRIX
{
    /// <summary>
    /// Static P/Invoke declarations for the relay board library. The port state lives in the native
    /// library, so open must succeed before any other call and close ends every call after it.
    /// </summary>
    class SS232CRLSW
    {
        /// <summary>
        /// 戻り値
        /// </summary>
        public const int RET_OK = 0;
        /// <summary>
        /// Every entry point that returns int reports RET_OK (0) on success and one of these
        /// negative codes on failure. Callers must check it before using any ref or buffer output.
        /// </summary>
        public const int RET_ERR_OPEN = (-1);
        public const int RET_ERR_SEND = (-2);
        public const int RET_ERR_READ = (-3);
        public const int RET_ERR_SET_COM_STATE = (-4);
        public const int RET_ERR_TIMEOUT = (-5);
        public const int RET_ERR_NO_DELIMITER = (-6);
        /// <summary>
        /// Codes from -10 to -13 reject an open argument: baud rate, data size, parity or stop
        /// bits.
        /// </summary>
        public const int RET_ERR_BAUDRATE = (-10);
        public const int RET_ERR_BYTE_SIZE = (-11);
        public const int RET_ERR_PARITY = (-12);
        public const int RET_ERR_STOP_BITS = (-13);
        public const int RET_ERR_RCV_FORMAT = (-14);

        /// <summary>
        /// パリティ
        /// </summary>
        public enum PARITY
        {
            /// <summary>
            /// Passed to SS232CRLSW_open as a byte, so the ordinal values (None 0, Odd 1, Even 2)
            /// form the wire contract, and reordering these members changes what the library
            /// receives.
            /// </summary>
            None,
            Odd,
            Even
        }
        /// <summary>
        /// ストップビット
        /// </summary>
        public enum STOPBIT
        {
            Bit1,
            /// <summary>
            /// Bit2 is fixed at 2 and Bit1 is implicitly 0, not 1. These byte values go straight to
            /// the library, so keep them as they are.
            /// </summary>
            Bit2 = 2,
        }

        /// <summary>
        /// ライブラリファイル名
        /// </summary>
        /// <remarks>
        /// ライブラリ関数を利用するEXEファイルと同じフォルダにDLLファイルを置くこと
        /// </remarks>
        private const string FILE = ".\\ss232crlsw.dll";

        /// <summary>
        /// 回路ブロックと通信をするために通信ポートを開く
        /// </summary>
        /// <param name="com">通信ポート</param>
        /// <param name="baudrate">ボーレート</param>
        /// <param name="byte_size">データサイズ</param>
        /// <param name="parity">パリティ</param>
        /// <param name="stop_bits">ストップビット</param>
        [DllImport(FILE)]
        public static extern int SS232CRLSW_open(
            [MarshalAs(UnmanagedType.LPStr)] string com,
            UInt32 baudrate,
            Byte byte_size,
            Byte parity,
            Byte stop_bits);

        /// <summary>
        /// 回路ブロックと通信を終了するために通信ポートを閉じる
        /// </summary>
        [DllImport(FILE)]
        public static extern void SS232CRLSW_close();

        /// <summary>
        /// 回路ブロックのユニット番号を取得する
        /// </summary>
        /// <param name="id">ユニット番号</param>
        [DllImport(FILE)]
        public static extern int SS232CRLSW_unit_number(ref Byte id);

        /// <summary>
        /// 回路の状態表示情報を読み込む
        /// </summary>
        /// <param name="id">ユニット番号</param>
        /// <param name="data">状態表示情報</param>
        /// <remarks>
        /// 状態表示情報(data)はLSBから0、1、2とビットナンバを割り付け、
        /// ビットオンで1となる
        /// 例）bit0　'1'　出力１
        ///       bit1　'0'　出力２
        /// </remarks>
        [DllImport(FILE)]
        public static extern int SS232CRLSW_read_output_data(Byte id, ref Int16 data);

        /// <summary>
        /// 回路ブロックのファームウェアのバージョン情報をASCIIの文字列で取得する
        /// </summary>
        /// <param name="id">ユニット番号</param>
        /// <param name="version">ASCII文字情報格納バッファへのポインタ</param>
        /// <param name="length">ASCII文字情報格納バッファのバイトサイズ</param>
        [DllImport(FILE)]
        public static extern int SS232CRLSW_get_version_number(Byte id, StringBuilder version, int length);

        /// <summary>
        /// 回路の出力コントロールを行う
        /// </summary>
        /// <param name="id">ユニット番号</param>
        /// <param name="data">回路出力コントロール情報</param>
        /// <remarks>
        /// 回路出力コントロール情報(data)はLSBから0、1、2とビットナンバを割り付け、
        /// ビットオンで1となる
        /// 例）bit0　'1'　出力１
        ///       bit1　'0'　出力２
        ///       bit2　'1'　出力３
        /// </remarks>
        [DllImport(FILE)]
        public static extern int SS232CRLSW_output_data(Byte id, Int16 data);

    }
}
