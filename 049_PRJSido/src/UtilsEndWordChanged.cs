/*
 * Flattens the ten numbered before-replacement and after-replacement string fields of an
 * absWordChangedDto into two ten-element lists whose positions line up, so index 2 of the before
 * list pairs with index 2 of the after list. Each method reads the given dto on its own, and the
 * two share no state.
 */
using System.Collections.Generic;

namespace PRJ_Sido
{
    public class UtilsEndWordChanged
    {
        /// <summary>
        /// 置換対象の文字を配列化して返す
        /// </summary>
        /// <param name="dto">absWordChangedDto</param>
        /// <returns></returns>
        public static List<string> getBeforeWordList(absWordChangedDto dto)
        {
            // Fields are added in order 1 to 10, so index 0 holds BEFORE_CHANGED_1; a null field
            // is added as null, so the list always has ten items. A null dto throws on the first
            // field read.
            List<string> list = new List<string>();
            absWordChangedDto wk = dto;

            list.Add(wk.BEFORE_CHANGED_1);
            list.Add(wk.BEFORE_CHANGED_2);
            list.Add(wk.BEFORE_CHANGED_3);
            list.Add(wk.BEFORE_CHANGED_4);
            list.Add(wk.BEFORE_CHANGED_5);
            list.Add(wk.BEFORE_CHANGED_6);
            list.Add(wk.BEFORE_CHANGED_7);
            list.Add(wk.BEFORE_CHANGED_8);
            list.Add(wk.BEFORE_CHANGED_9);
            list.Add(wk.BEFORE_CHANGED_10);
            wk = null;

            return list;
        }

        /// <summary>
        /// 置換後の文字を配列化して返す
        /// </summary>
        /// <param name="dto">absWordChangedDto</param>
        /// <returns></returns>
        public static List<string> getAfterWordList(absWordChangedDto dto)
        {
            // Uses the same order as getBeforeWordList, so index i here is the replacement for
            // index i there.
            List<string> list = new List<string>();
            absWordChangedDto wk = dto;

            list.Add(wk.AFTER_CHANGED_1);
            list.Add(wk.AFTER_CHANGED_2);
            list.Add(wk.AFTER_CHANGED_3);
            list.Add(wk.AFTER_CHANGED_4);
            list.Add(wk.AFTER_CHANGED_5);
            list.Add(wk.AFTER_CHANGED_6);
            list.Add(wk.AFTER_CHANGED_7);
            list.Add(wk.AFTER_CHANGED_8);
            list.Add(wk.AFTER_CHANGED_9);
            list.Add(wk.AFTER_CHANGED_10);
            wk = null;

            return list;
        }
    }
}
