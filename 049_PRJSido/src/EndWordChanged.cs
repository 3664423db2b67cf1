/*
 * Rewrites the sentence given at construction by running a list of literal find-and-replace pairs
 * over it, in list order. The pairs come from a SidoWordChangedDto through UtilsEndWordChanged,
 * and each replacement works on the result of the one before it.
 */
using System;

namespace PRJ_Sido
{
    /// <summary>
    /// 文末表現の変更をおこなう
    /// </summary>
    public class EndWordChanged
    {

        private string beforeWord;

        /// <summary>
        /// インスタンス生成時に、変更前の文章
        /// </summary>
        /// <param name="beforeWord"></param>
        public EndWordChanged(string beforeWord)
        {
            this.beforeWord = beforeWord;
        }


        /// <summary>
        /// 文章を変更して返す
        /// </summary>
        /// <param name="dto"></param>
        /// <returns></returns>
        public string getEndWordChanged(SidoWordChangedDto dto)
        {
            // A null sentence gives an empty string instead of an exception.
            if (beforeWord == null)
            {
                return string.Empty;
            }

            var word = beforeWord;

            var beforeList = UtilsEndWordChanged.getBeforeWordList(dto);

            var afterList =  UtilsEndWordChanged.getAfterWordList(dto);

            for (var index = 0; index <= beforeList.Count - 1; index++)
            {

                // Blankなら、処理しない
                if (string.IsNullOrEmpty(beforeList[index]))
                {
                    continue;
                }

                // Entries are paired by index, so afterList must have at least as many items as
                // beforeList. A null or empty before-word is skipped above because string.Replace
                // rejects it.
                word = wordReplace(word, beforeList[index], afterList[index]);
            }

            return word;
        }

        /// <summary>
        /// 単語置換
        /// </summary>
        /// <param name="word"></param>
        /// <param name="beforeWord"></param>
        /// <param name="afterWord"></param>
        /// <returns></returns>
        private string wordReplace(string word, string beforeWord, string afterWord)
        {
            return word.Replace(beforeWord, afterWord);
        }
    }
}
