/*
 * Wraps a ZipDB address database for lookups by postal code, phone number, prefecture code and
 * city code, and copies each hit into small result objects with public fields. The constructor
 * opens the database and throws if Open reports an error, and the finalizer closes it, so one
 * CZipCode holds the connection for its whole lifetime. Each lookup method first calls a ZipDB
 * Find method to get a hit count. It then reads the hits one by one with the matching GetInfo
 * method on the same m_objZip instance. The hits go into an ArrayList of CAddressInfo, CCityInfo,
 * CPrefecture or CTown, except the prefecture-code lookup, which returns a single CCityInfo.
 */
using System;
using System.Collections;
using SystemBit.DBEZip;

/// <summary>郵便番号の検索とZIPコードの検索結果用のオブジェクトを提供します。</summary>
public class CZipCode
{
    #region Constructors

    /// <summary>CZipCodeオブジェクトを初期化します。</summary>
    public CZipCode()
    {
        this.m_objZip = new ZipDB();
        // A result of -2 from Open is reported as a license error and -1 as an open failure; any
        // other result lets construction finish with the database open.
        if ((int)this.m_objZip.Open() == -2)
        {
            throw new Exception("ライセンスの認証が不正です。");
        }
        else if ((int)this.m_objZip.Open() == -1)
        {
            throw new Exception("データベースのオープンに失敗しました。");
        }
    }

    /// <summary>CZipCodeのファイナライザです。</summary>
    ~CZipCode()
    {
        // Runs only when the garbage collector finalizes the object, so the database stays open
        // until then; no other member closes it.
        this.m_objZip.Close();
    }
    #endregion Constructors

    #region public function

    /// <summary>郵便番号から住所を取得します。</summary>
    /// <param name="zipCode">郵便番号</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public ArrayList FindAddress(string zipCode)
    {
        // A new list is assigned on every call, so a list returned earlier is not changed by later
        // searches, while m_colResult always refers to the latest result of this method or of
        // FindCity or FindCityNameFromJIS.
        this.m_colResult = new ArrayList();
        CAddressInfo objAddressInfo = null;
        // A count of zero or less skips the loop, so the method returns an empty list rather than
        // throwing.
        int intCount = this.m_objZip.FindAddr(zipCode);
        for (int intNo = 0; intNo <= intCount - 1; intNo++)
        {
            // Hit 0 is read through CommonAddrGetInfo, which fills only the prefecture, city and
            // town fields and their readings, leaving Area, Details and ZipCode null; later hits
            // use AddrGetInfo2 with their own index and fill all eleven fields. For a count of 3
            // the list holds the common entry followed by entries 1 and 2.
            if (intNo == 0)
            {
                objAddressInfo = new CAddressInfo();
                this.m_objZip.CommonAddrGetInfo(
                    out objAddressInfo.Prefecture, out objAddressInfo.PrefectureRead, out objAddressInfo.City,
                    out objAddressInfo.CityRead, out objAddressInfo.Town, out objAddressInfo.TownRead);
                this.m_colResult.Add(objAddressInfo);
            }
            else
            {
                objAddressInfo = new CAddressInfo();
                this.m_objZip.AddrGetInfo2(intNo,
                     out objAddressInfo.Prefecture,
                     out objAddressInfo.PrefectureRead,
                     out objAddressInfo.City,
                     out objAddressInfo.CityRead,
                     out objAddressInfo.Town,
                     out objAddressInfo.TownRead,
                     out objAddressInfo.Area,
                     out objAddressInfo.AreaRead,
                     out objAddressInfo.Details,
                     out objAddressInfo.DetailsRead,
                     out objAddressInfo.ZipCode);
                this.m_colResult.Add(objAddressInfo);
            }
        }

        return this.m_colResult;
    }

    /// <summary>電話番号と都道府県から市区町村を取得します。</summary>
    /// <param name="phoneNumber">　電話番号　</param>
    /// <param name="prefectureCode">　都道府県コード　</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public ArrayList FindCity(string phoneNumber, string prefectureCode)
    {
        this.m_colResult = new ArrayList();
        CCityInfo objCityInfo = null;
        // The fourth argument is false here but true in GetCitiesFromPhoneNumberAndPrefecture.
        int intCount = this.m_objZip.FindCity(phoneNumber, true, prefectureCode, false);
        // A count of zero or less returns an empty list rather than throwing.
        if (intCount > 0)
        {
            // As in GetCitiesFromPhoneNumberAndPrefecture, CityGetInfo reads entries 0 to intCount-1.
            for (int intNo = 1; intNo <= intCount; intNo++)
            {
                objCityInfo = new CCityInfo();
                this.m_objZip.CityGetInfo(intNo - 1, out objCityInfo.JisCode, out objCityInfo.Name, out objCityInfo.Read);
                this.m_colResult.Add(objCityInfo);
            }
        }

        return this.m_colResult;
    }

    /// <summary>市区町村コードから市区町村を取得します。</summary>
    /// <param name="cityCode">　市区町村コード　</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public ArrayList FindCityNameFromJIS(string cityCode)
    {
        //初期化
        this.m_colResult = new ArrayList();

        CCityInfo objCityInfo = null;

        //検索件数を取得
        int intCount = this.m_objZip.FindJISCity(cityCode);
        // Unlike FindCity, a count of zero or less is treated as an error and throws instead of
        // returning an empty list.
        if (intCount > 0)
        {
            for (int intNo = 1; intNo <= intCount; intNo++)
            {
                objCityInfo = new CCityInfo();
                this.m_objZip.JisCityGetInfo(intNo, out objCityInfo.JisCode, out objCityInfo.Name, out objCityInfo.Read);
                this.m_colResult.Add(objCityInfo);
            }
        }
        else
        {
            throw new Exception("市区町村の検索で異常が発生しました。");
        }

        return this.m_colResult;
    }

    /// <summary>都道府県コードから都道府県を取得します。</summary>
    /// <param name="prefectureCode">　都道府県コード　</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public CCityInfo GetPrefectureNameFromJIS(string prefectureCode)
    {
        //初期化
        CCityInfo objCityInfo = new CCityInfo();
        // JisCode is set from the argument before the lookup so the returned object carries the
        // code it was searched with; FindJISKen fills Name and Read through its out parameters.
        objCityInfo.JisCode = prefectureCode;
        int intCount = this.m_objZip.FindJISKen(objCityInfo.JisCode, out objCityInfo.Name, out objCityInfo.Read);
        // Only 0 and -1 throw; any other count, including other negative values, returns the
        // filled object, so a count of 1 returns the single prefecture found.
        switch (intCount)
        {
            case 0:
                throw new Exception("該当する都道府県が存在しません。");
            case -1:
                throw new Exception("都道府県名の検索で異常が発生しました。");
            default:
                return objCityInfo;
        }
    }

    /// <summary>電話番号を基に都道府県の一覧情報を取得します。</summary>
    /// <param name="phoneNumber">　電話番号　</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public ArrayList GetPrefecturesFromPhoneNumber(string phoneNumber)
    {
        //初期化
        ArrayList m_colPrefecture = new ArrayList();

        CPrefecture objPrefecture = null;

        //検索件数を取得
        int lngCount = this.m_objZip.FindKen(phoneNumber, true, true);
        // A count of zero or less throws, so callers get either at least one prefecture or an
        // exception; the results go to a local list and m_colResult is left unchanged.
        if (lngCount > 0)
        {
            for (int intNo = 1; intNo <= lngCount; intNo++)
            {
                // KenGetInfo is read with zero-based indices 0 to lngCount-1, so for lngCount 2 it
                // reads entries 0 and 1.
                objPrefecture = new CPrefecture();
                (this.m_objZip).KenGetInfo(intNo - 1, out objPrefecture.JisCode, out objPrefecture.Name, out objPrefecture.Read);
                m_colPrefecture.Add(objPrefecture);
            }
        }
        else
        {
            throw new Exception("県の検索で異常が発生しました。");
        }
        return m_colPrefecture;
    }

    /// <summary>電話番号と都道府県から市区町村を取得します。</summary>
    /// <param name="phoneNumber">　電話番号　</param>
    /// <param name="prefectureCode">　都道府県コード　</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public ArrayList GetCitiesFromPhoneNumberAndPrefecture(string phoneNumber, string prefectureCode)
    {
        //初期化
        ArrayList m_colCity = new ArrayList();

        CCityInfo objCity = null;

        //検索件数を取得
        int lngCount = this.m_objZip.FindCity(phoneNumber, true, prefectureCode, true);
        // No hit returns an empty list, whereas GetPrefecturesFromPhoneNumber throws in that case;
        // like that method, this one leaves m_colResult untouched.
        if (lngCount > 0)
        {
            for (int intNo = 1; intNo <= lngCount; intNo++)
            {
                objCity = new CCityInfo();
                (this.m_objZip).CityGetInfo(intNo - 1, out objCity.JisCode, out objCity.Name, out objCity.Read);
                m_colCity.Add(objCity);
            }
        }

        return m_colCity;
    }

    /// <summary>
    /// 電話番号と市区町村コードの町域情報を取得します。
    /// </summary>
    /// <param name="phoneNumber">電話番号</param>
    /// <param name="cityCode">市区町村JISコード</param>
    /// <returns>検索結果用のオブジェクトです。</returns>
    public ArrayList FindTownsFromPhoneNumberAndCityCode(string phoneNumber, string cityCode)
    {
        //初期化
        ArrayList m_colTown = new ArrayList();

        CTown objTown = null;

        //検索件数を取得
        int lngCount = this.m_objZip.FindTown(phoneNumber, true, cityCode, true);
        // TownGetInfo reads entries 0 to lngCount-1 into the five fields ZipCode, Name, Read,
        // Detals and DetailsRead; a count of zero or less gives an empty list.
        if (lngCount > 0)
        {
            for (int intNo = 1; intNo <= lngCount; intNo++)
            {
                objTown = new CTown();
                (this.m_objZip).TownGetInfo(intNo - 1,
                    out objTown.ZipCode, out objTown.Name, out objTown.Read, out objTown.Detals, out objTown.DetailsRead);
                m_colTown.Add(objTown);
            }
        }
        return m_colTown;
    }

    #endregion
    /// <summary>
    /// Holds the list last returned by FindAddress, FindCity or FindCityNameFromJIS; the other
    /// lookups build local lists instead.
    /// </summary>
    ArrayList m_colResult;
    /// <summary>
    /// Opened in the constructor and closed only in the finalizer; every lookup goes through this
    /// one instance.
    /// </summary>
    ZipDB m_objZip;
}

/// <summary>郵便番号の検索結果情報用のオブジェクトです。</summary>
public class CAddressInfo
{
    /// <summary>検索結果情報を取得、設定します。</summary>
    public string Prefecture;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string PrefectureRead;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string City;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string CityRead;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string Town;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string TownRead;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string Area;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string AreaRead;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string Details;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string DetailsRead;

    /// <summary>検索結果情報を取得、設定します。</summary>
    public string ZipCode;
}

/// <summary>市区町村の検索結果情報用のオブジェクトです。</summary>
public class CCityInfo
{
    /// <summary>市区町村の検索結果情報を取得、設定します。</summary>
    public string JisCode;

    /// <summary>市区町村の検索結果情報を取得、設定します。</summary>
    public string Name;

    /// <summary>市区町村の検索結果情報を取得、設定します。</summary>
    public string Read;
}

/// <summary>都道府県の検索結果情報用のオブジェクトです。</summary>
public class CPrefecture
{
    /// <summary>県情報を取得、設定します。</summary>
    public string JisCode;

    /// <summary>県情報を取得、設定します。</summary>
    public string Name;

    /// <summary>県情報を取得、設定します。</summary>
    public string Read;
}

/// <summary>Towns情報用のオブジェクトです。</summary>
public class CTown
{
    /// <summary>Townsの情報を取得、設定します。</summary>
    public string ZipCode;

    /// <summary>Townsの情報を取得、設定します。</summary>
    public string Name;

    /// <summary>Townsの情報を取得、設定します。</summary>
    public string Read;

    /// <summary>Townsの情報を取得、設定します。</summary>
    public string Detals;

    /// <summary>Townsの情報を取得、設定します。</summary>
    public string DetailsRead;
}
