/*
 * Picks which concrete absWordChangedDto to create from the startup mode it is given.
 */
using System;

namespace PRJ_Sido {
    /// <summary>
    /// 起動モードを判定するクラス
    /// </summary>
    public class factoryMode {

        /// <summary>
        /// モードセット
        /// </summary>
        /// <param name="mode">F_EndWordChangedSettei.Mode</param>
        /// <returns>absWordChangedDto</returns>
        public static absWordChangedDto setMode(F_EndWordChangedSettei.Mode mode) {
            switch(mode) {
                case F_EndWordChangedSettei.Mode.Tutihyo:
                    return new TuchiWordChangedDto();
                // Sido and Syoken fall through to the same case, so both get a SidoWordChangedDto.
                case F_EndWordChangedSettei.Mode.Sido:
                case F_EndWordChangedSettei.Mode.Syoken:
                    return new SidoWordChangedDto();
                // Any other value, such as an integer cast to the enum, throws rather than
                // returning null.
                default:
                    throw new System.Exception("起動モードが正しくありません。");
            }
        }
    }
}
