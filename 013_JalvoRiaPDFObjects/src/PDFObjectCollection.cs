namespace JalvoRia.PDF.Objects
{
	using System;
	using System.Collections;

	/// <summary>
	/// Class used for counting numbers.
	/// </summary>
	internal class ObjectCounter
	{
		private int m_NextNumber = 1;
		
		/// <summary>
		/// Returns the next number in the series.
		/// </summary>
		/// <returns>The next number.</returns>
		public int GetNumber()
		{
			return m_NextNumber ++;
		}

		internal void SetLastNumber(int val)
		{
			m_NextNumber = val + 1;
		}

	}

	/// <summary>
	/// Class used for collections of binary streams.
	/// </summary>
	public class BinaryStreamObject : StreamObject
	{
		/// <summary>
		/// The constructor for the object.
		/// </summary>
		public BinaryStreamObject() : base()
		{
			m_FilterType = enum_FilterType.Raw;
			Dictionary = null;
		}
		
		/// <summary>
		/// Creates a new instance of the binary data object.
		/// </summary>
		/// <param name="bytes">Array of bytes to store in the object.</param>
		public BinaryStreamObject(byte[] bytes) : this()
		{
			m_Value = bytes;
		}
		
		/// <summary>
		/// Method not in use.
		/// </summary>
		public override void Commit()
		{
		}
	}

	/// <summary>
	/// This class contains a collection of PDFObjects
	/// </summary>
	public class PDFObjectCollection : CollectionBase
	{
		private ObjectCounter m_Counter;
		private string m_Version = "1.3";
		private float m_VersionNumber = (float)1.3;
		
		/// <summary>
		/// Constructor
		/// </summary>
		internal PDFObjectCollection()
		{
		}

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="counter">ObjectCounter object which will be used when ever a new object is added</param>
		internal PDFObjectCollection(ObjectCounter counter)
		{
			m_Counter = counter;
		}

		/// <summary>
		/// Gets an object from the collection against its index
		/// </summary>
		public PDFObject this[int idx]
		{
			get
			{
				foreach(PDFObject obj in base.InnerList)
				{
					if(obj.Number == idx)
					{
						return obj;
					}
				}
				return null;
			}
		}

		/// <summary>
		/// Gets the Version for which the document will be rendered
		/// </summary>
		/// <remarks>
		/// Valid versions are 1.3 and 1.4
		/// </remarks>
		public string Version
		{
			get
			{
				return m_Version;
			}
			set
			{
				m_Version = value;
				m_VersionNumber = float.Parse(m_Version, System.Globalization.CultureInfo.InvariantCulture);
			}
		}

		/// <summary>
		/// Gets the VersionNumber as a float, this value indicates the version of the document
		/// </summary>
		public float VersionNumber
		{
			get
			{
				return m_VersionNumber;
			}
		}

		/// <summary>
		/// Gets the ObjectCounter
		/// </summary>
		internal ObjectCounter Counter
		{
			get { return m_Counter; }
		}

		/// <summary>
		/// Changes an already included data object without changing the assignments of documents.
		/// </summary>
		/// <param name="idx">The index of the object to be changed.</param>
		/// <param name="obj">The object to replace the existing object with.</param>
		internal void ChangeObject(int idx, PDFObject obj)
		{
			int i = 0;
			for (; i < base.InnerList.Count && ((PDFObject) base.InnerList[i]).Number != idx; i++) {}
			if (i < base.InnerList.Count)
				base.InnerList[i] = obj;
		}
		
		/// <summary>
		/// Adds an object to the collection
		/// </summary>
		public int Add(PDFObject obj)
		{
			if(obj == null)
			{
				return 0;
			}

			if(m_Counter != null)
			{
				if(obj.Number == 0)
				{
					obj.m_Number = m_Counter.GetNumber();
				}
				else
				{
					int next = m_Counter.GetNumber();
					m_Counter.SetLastNumber (Math.Max(next - 1, obj.Number));
				}
			}
			return base.InnerList.Add(obj);
		}

		/// <summary>
		/// Removes an object from the collection
		/// </summary>
		public void Remove(PDFObject obj)
		{
			if(obj == null)
			{
				return;
			}
			obj.m_Number = 0;
			base.InnerList.Remove(obj);
		}

		/// <summary>
		/// Finds an instance of object type in the collection
		/// </summary>
		/// <param name="type">Object type to find</param>
		/// <returns>Null returned if object not found</returns>
		public PDFObject FindObject(Type type)
		{
			Type end;
			foreach(PDFObject obj in base.InnerList)
			{
				for (end = obj.GetType();  end != null;  end = end.BaseType)
				{
					if (end == type)
					{
						return obj;
					}
				}
			}
			return null;
		}

		/// <summary>
		/// Finds all instances of an object type in the collection.
		/// </summary>
		/// <param name="type">Object type to find</param>
		/// <returns>Empty array returned if object not found</returns>
		public PDFObject[] FindObjects(Type type)
		{
			ArrayList objs = new ArrayList();
			Type end;
			foreach(PDFObject obj in base.InnerList)
			{
				for (end = obj.GetType();  end != null;  end = end.BaseType)
				{
					if (end == type)
					{
						objs.Add(obj);
					}
				}
			}
			return (PDFObject[])objs.ToArray(typeof(PDFObject));
		}
				
		/// <summary>
		/// Used to renumber the objects in the collection to make space for an added object.
		/// </summary>
		public void Numbering()
		{
			for (int index = 0; index < base.InnerList.Count; index++)
			{
				((PDFObject)base.InnerList[index]).m_Number = index + 1;
			}
			m_Counter.SetLastNumber(base.InnerList.Count); 
		}
	}
}
