namespace JalvoRia.ExcelCreator.Design
{

    /// <summary>
    /// 作成するファイルのバージョンを指定する
    /// Microsoft Excel Ver.7.0以下は一般的に使用頻度がないため省略されています。
    /// Select the version of the file to be created.
    /// Microsoft Excel Ver.7.0  less is omitted because generally there is no frequency of use. 
    /// </summary>
    public enum Version
    {
        /// <summary>
        /// Excel2000
        /// </summary>
        ver2000,
        /// <summary>
        /// Excel 2002(Excel XPと呼ばれます。)
        /// Excel 2002 (referred to as the Excel XP.)
        /// </summary>
        ver2002,
        /// <summary>
        /// Excel 2003
        /// </summary>
        ver2003,
        /// <summary>
        /// ExcelCreatorでは以下はすべてExcel 2003と互換性のあるXLSファイルが生成されます
        /// In ExcelCreator below all Excel 2003 XLS file compatible with the generated
        /// </summary>
        ver2007,
        /// <summary>
        /// ExcelCreatorでは以下はすべてExcel 2003と互換性のあるXLSファイルが生成されます
        /// In ExcelCreator below all Excel 2003 XLS file compatible with the generated
        /// </summary>
        ver2010,
        /// <summary>
        /// ExcelCreatorでは以下はすべてExcel 2003と互換性のあるXLSファイルが生成されます
        /// In ExcelCreator below all Excel 2003 XLS file compatible with the generated
        /// </summary>
        ver2013,
        /// <summary>
        /// Excel 2013以降のバージョンxlsx形式ファイルを生成(Excel2007以下では読込不可)
        /// Excel2013 generation following versions xlsx format file (Excel2007 following can not be read)
        ///</summary>
        ver2013S,
        /// <summary>
        /// ExcelCreatorでは以下はすべてExcel 2003と互換性のあるXLSファイルが生成されます
        /// In ExcelCreator below all Excel 2003 XLS file compatible with the generated
        /// </summary>
        ver2016,
        /// <summary>
        /// Excel 2013以降のバージョンxlsx形式ファイルを生成(Excel2007以下では読込不可)
        /// Excel2013 generation following versions xlsx format file (Excel2007 following can not be read)
        ///</summary>
        ver2016S,

    }


    /// <summary>
    /// 作成するファイルの形式を指定する
    /// 【注】「Excel2007形式」は自動的に「Excel2013形式」となります。
    ///       「Excel2007形式」のまま「Excel2007」では利用できません
    /// 
    /// Specify the file format to create 
    /// [Note] "Excel2007 form" is automatically "Excel2013 form". 
    /// You can not use "Excel2007" With the "Excel2007 form".
    /// </summary>
    public enum _FileType
    {  
        /// <summary>
        /// Excel97-2003
        /// </summary>
        xls = 0,
        /// <summary>
        /// ※ExcelCreator 7.5.1015,Excel2013以降（推奨）
        /// ※ExcelCreator 7.5.1015,Excel2013 (recommended)
        /// </summary>
        xlsx = 1,
    }
}
