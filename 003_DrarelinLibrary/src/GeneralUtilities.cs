/*
 * Static helpers that turn a 1-based column index into letters, round halves away from zero,
 * convert pixels to lengths, and collapse a DataTable, DataSet, DataView or object list into one
 * DataTable. They also read a list of data-source entries from an XML file, compare and check
 * values that may be null, copy images and fonts, set properties by reflection and format colors
 * as text. GetDefaultDataSourceConfig builds on GetDataSourceConfig, and several checks share
 * IsNullValue. Element names and literal strings come from ResourceHost.LocalizedStrings by index.
 * The static constructor calls Startup.Bootstrap.Initialize and fills Url before any static member
 * is used.
 */
using System;
using System.Collections;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using System.Xml;
namespace Drarelin.Library
{
	/// <summary>
	/// Apart from the constructors every member is static, and the only shared state is Url, set
	/// once in the static constructor.
	/// </summary>
	public class GeneralUtilities
	{
		// Fields
		public static string Url;
		// Methods
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string GetColumnName(int columnIndex)
		{
			string result;
			// Negative indexes give an empty string.
			if (columnIndex < 0)
			{
				result = string.Empty;
			}
			else
			{
				if (columnIndex <= 26)
				{
					result = ((char)(64 + columnIndex)).ToString();
				}
				else
				{
					// Example: 27 gives 26/26=1, so 'A', and 26%26+1=1, so 'A', making "AA"; 52
					// gives 51/26=1 'A' and 51%26+1=26 'Z', making "AZ"; 53 gives 'B' and 'A',
					// making "BA".
					char c = (char)(64 + (columnIndex - 1) / 26);
					char c2 = (char)(64 + (columnIndex - 1) % 26 + 1);
					result = c.ToString() + c2.ToString();
				}
			}
			return result;
		}
		/// <summary>
		/// Rounds halves away from zero instead of Math.Round's default to-even rule, so 2.5 gives
		/// 3 and -2.5 gives -3 where the default gives 2 and -2.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static double RoundChina(double value, int digits)
		{
			return Math.Round(value, digits, MidpointRounding.AwayFromZero);
		}
		/// <summary>
		/// Pixels over DPI give inches, times 25.4 give millimetres, times 0.1 give centimetres: 96
		/// pixels at 96 DPI give 2.54.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static float PixelsHeightToCm(float height, float DpiY)
		{
			return 1f / DpiY * height * 25.4f * 0.1f;
		}
		/// <summary>
		/// Same formula as PixelsHeightToCm, using horizontal DPI.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static float PixelsWidthToCm(float width, float DpiX)
		{
			return 1f / DpiX * width * 25.4f * 0.1f;
		}
		/// <summary>
		/// Converts to millimetres like the centimetre helpers, then scales by 2.835: 96 pixels at
		/// 96 DPI give 25.4 × 2.835 ≈ 72.0.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static float PixelsHeightToPound(float height, float DpiY)
		{
			return 1f / DpiY * height * 25.4f * 2.835f;
		}
		/// <summary>
		/// Width counterpart of PixelsHeightToPound, using horizontal DPI.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static float PixelsWidthToPound(float width, float DpiX)
		{
			return 1f / DpiX * width * 25.4f * 2.835f;
		}
		/// <summary>
		/// Source kinds are checked in order; a DataTable is returned as the same reference, while
		/// null, an empty list or any other kind gives null.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static DataTable GetDataTableFromDataSource(object dataSource, string dataMember)
		{
			if (dataSource is DataTable)
			{
				return dataSource as DataTable;
			}
			if (dataSource is DataSet)
			{
				DataSet dataSet = dataSource as DataSet;
				if (dataSet != null)
				{
					if (!string.IsNullOrEmpty(dataMember))
					{
						// DataTableCollection returns null when no table has this name.
						return dataSet.Tables[dataMember];
					}
					// Without a member name the first table is used, and a DataSet with no tables
					// makes this index throw.
					return dataSet.Tables[0];
				}
			}
			if (dataSource is DataView)
			{
				DataView dataView = dataSource as DataView;
				if (dataView != null)
				{
					// Returns the view's underlying table, so the view's filter and sort are not
					// reflected in the result.
					return dataView.Table;
				}
			}
			if (dataSource is IList)
			{
				IList list = dataSource as IList;
				if (list != null && list.Count > 0)
				{
					// The columns come from the first element's runtime type, and every element is
					// read through that type's properties, so all elements must be of that type or
					// derive from it.
					Type type = list[0].GetType();
					PropertyInfo[] properties = type.GetProperties(BindingFlags.Instance | BindingFlags.Public);
					DataTable dataTable = new DataTable();
					PropertyInfo[] array = properties;
					foreach (PropertyInfo propertyInfo in array)
					{
						Type[] genericArguments = propertyInfo.PropertyType.GetGenericArguments();
						// A Nullable property, such as int?, becomes a column of its argument
						// type, because DataColumn does not accept Nullable types.
						// Null values are stored as DBNull below.
						if (genericArguments.Length == 1 && propertyInfo.PropertyType.GetGenericTypeDefinition() == typeof(Nullable<>))
						{
							dataTable.Columns.Add(new DataColumn(propertyInfo.Name, genericArguments[0]));
						}
						else
						{
							dataTable.Columns.Add(new DataColumn(propertyInfo.Name, propertyInfo.PropertyType));
						}
					}
					foreach (object obj in list)
					{
						DataRow dataRow = dataTable.NewRow();
						PropertyInfo[] array2 = properties;
						foreach (PropertyInfo propertyInfo2 in array2)
						{
							object value = type.GetProperty(propertyInfo2.Name).GetValue(obj, new object[0]);
							dataRow[propertyInfo2.Name] = ((value == null) ? DBNull.Value : value);
						}
						dataTable.Rows.Add(dataRow);
					}
					return dataTable;
				}
			}
			return null;
		}
		/// <summary>
		/// Reads a three-column string table from an XML file, one row per group of elements. A
		/// missing file returns false with dt and errMsg untouched; a load or parse error returns
		/// false with the exception message in errMsg.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetDataSourceConfig(string fileName, ref DataTable dt, ref string errMsg)
		{
			bool result;
			try
			{
				if (!File.Exists(fileName))
				{
					result = false;
				}
				else
				{
					dt = new DataTable();
					dt.Columns.Add(ResourceHost.LocalizedStrings.GetString(0), typeof(string));
					dt.Columns.Add(ResourceHost.LocalizedStrings.GetString(28), typeof(string));
					dt.Columns.Add(ResourceHost.LocalizedStrings.GetString(64), typeof(string));
					XmlDocument xmlDocument = new XmlDocument();
					// With no resolver, external entities and DTDs referenced by the file are not
					// fetched.
					xmlDocument.XmlResolver = null;
					xmlDocument.Load(fileName);
					string text = string.Empty;
					string text2 = string.Empty;
					string text3 = string.Empty;
					// Only three levels are walked: document children named by string 82, their
					// children named by string 112, and those children's elements; other names are
					// skipped.
					foreach (XmlNode xmlNode in xmlDocument.ChildNodes)
					{
						if (xmlNode.Name == ResourceHost.LocalizedStrings.GetString(82))
						{
							foreach (XmlNode xmlNode2 in xmlNode.ChildNodes)
							{
								if (xmlNode2.Name == ResourceHost.LocalizedStrings.GetString(112))
								{
									foreach (XmlNode xmlNode3 in xmlNode2.ChildNodes)
									{
										string name = xmlNode3.Name;
										// The first two known elements of a group are remembered
										// and the third closes the group, so it must come last; a
										// repeat before the close overwrites the earlier value.
										if (!(name == ResourceHost.LocalizedStrings.GetString(0)))
										{
											if (!(name == ResourceHost.LocalizedStrings.GetString(28)))
											{
												if (!(name == ResourceHost.LocalizedStrings.GetString(64)))
												{
													continue;
												}
												text3 = xmlNode3.InnerText;
												// Anything other than the exact string 150,
												// including empty text, is normalized to string 156,
												// so the column holds only those two values.
												if (string.IsNullOrEmpty(text3) || text3 != ResourceHost.LocalizedStrings.GetString(150))
												{
													text3 = ResourceHost.LocalizedStrings.GetString(156);
												}
												// A group with an empty first value is dropped, but
												// the fields are still reset so nothing carries into
												// the next group.
												if (!string.IsNullOrEmpty(text))
												{
													dt.Rows.Add(new object[]
													{
														text,
														text2,
														text3
													});
												}
												string text4 = string.Empty;
												text3 = text4;
												text2 = text4;
												text = text4;
											}
											else
											{
												text2 = xmlNode3.InnerText;
											}
										}
										else
										{
											text = xmlNode3.InnerText;
										}
									}
								}
							}
						}
					}
					result = true;
				}
			}
			catch (Exception ex)
			{
				errMsg = ex.Message;
				result = false;
			}
			return result;
		}
		/// <summary>
		/// Returns the first row whose third column equals string 150. If none matches or the file
		/// cannot be read, it returns false and leaves providerName and connectionString unchanged;
		/// errMsg holds any reading error.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetDefaultDataSourceConfig(string fileName, ref string providerName, ref string connectionString, ref string errMsg)
		{
			try
			{
				DataTable dataTable = null;
				if (GetDataSourceConfig(fileName, ref dataTable, ref errMsg))
				{
					foreach (DataRow dataRow in dataTable.Rows)
					{
						if (dataRow[ResourceHost.LocalizedStrings.GetString(64)].ToString() == ResourceHost.LocalizedStrings.GetString(150))
						{
							providerName = dataRow[ResourceHost.LocalizedStrings.GetString(0)].ToString();
							connectionString = dataRow[ResourceHost.LocalizedStrings.GetString(28)].ToString();
							return true;
						}
					}
				}
			}
			catch (Exception e)
			{
				errMsg = e.Message;
			}
			return false;
		}
		/// <summary>
		/// Null and DBNull count as equal to each other; otherwise obj1.Equals decides, which for
		/// boxed numbers also compares type, so 1 and 1L differ.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CellValueEquals(object obj1, object obj2)
		{
			bool result;
			if (IsNullValue(obj1))
			{
				result = IsNullValue(obj2);
			}
			else
			{
				result = obj1.Equals(obj2);
			}
			return result;
		}
		/// <summary>
		/// Matches the exact runtime type, so enums, char and bool are not numbers, while a boxed
		/// int? arrives as int and counts.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsNumber(object value)
		{
			bool result;
			if (value == null)
			{
				result = false;
			}
			else
			{
				result = IsNumberType(value.GetType());
			}
			return result;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsNumberType(Type t)
		{
			return t == typeof(byte) || t == typeof(decimal) || t == typeof(double) || t == typeof(float) || t == typeof(int) || t == typeof(long) || t == typeof(sbyte) || t == typeof(short) || t == typeof(uint) || t == typeof(ulong) || t == typeof(ushort) || t == typeof(byte) || t == typeof(decimal) || t == typeof(double) || t == typeof(short) || t == typeof(int) || t == typeof(long);
		}
		/// <summary>
		/// Splits the text into 18-character chunks, each short enough to fit in a long, and
		/// requires every chunk to parse; 40 characters become chunks of 18, 18 and 4. An empty
		/// string yields no chunks and returns true. Chunks follow long.TryParse's rules, which
		/// also accept a sign and surrounding white space.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CheckNumericOnly(string data)
		{
			int num = 18;
			string text = data;
			// The chunk count is the length divided by 18, rounded up.
			string[] array = new string[data.Length / num + ((data.Length % num == 0) ? 0 : 1)];
			int num2 = 0;
			while (num2 < array.Length)
			{
				if (text.Length >= num)
				{
					array[num2++] = text.Substring(0, num);
					text = text.Substring(num);
				}
				else
				{
					// A shorter tail occurs only on the last pass, so num2 reaching the array
					// length ends the loop.
					array[num2++] = text.Substring(0);
				}
			}
			string[] array2 = array;
			for (int i = 0; i < array2.Length; i++)
			{
				string s = array2[i];
				long num3 = 0;
				if (!long.TryParse(s, out num3))
				{
					return false;
				}
			}
			return true;
		}
		/// <summary>
		/// Null or empty input gives null before Image.FromStream is reached.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Image BytesToImage(byte[] bytes)
		{
			if (bytes == null || bytes.Length == 0)
			{
				return null;
			}
			Image result;
			MemoryStream memoryStream = new MemoryStream(bytes);
			// GDI+ expects the source stream of an Image to stay open for the image's
			// lifetime. Here the stream is left open for as long as the image needs it.
			result = Image.FromStream(memoryStream);
			return result;
		}
		/// <summary>
		/// Encodes as PNG.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static byte[] ImageToBytes(Image img)
		{
			return ImageToBytes(img, ImageFormat.Png);
		}
		/// <summary>
		/// Saves a Bitmap copy rather than the image itself; the copy and stream are disposed
		/// before returning, img stays with the caller, and null gives null.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static byte[] ImageToBytes(Image img, ImageFormat format)
		{
			byte[] result;
			if (img == null)
			{
				result = null;
			}
			else
			{
				byte[] buffer;
				using (Bitmap bitmap = new Bitmap(img))
				{
					using (MemoryStream memoryStream = new MemoryStream())
					{
						bitmap.Save(memoryStream, format);
						buffer = memoryStream.GetBuffer();
					}
				}
				result = buffer;
			}
			return result;
		}
		/// <summary>
		/// The clone is independent of the input and belongs to the caller to dispose; null gives
		/// null.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Font FontCopy(Font font)
		{
			Font result;
			if (font == null)
			{
				result = null;
			}
			else
			{
				result = (font.Clone() as Font);
			}
			return result;
		}
		/// <summary>
		/// Null and DBNull count as unchecked; otherwise the text must equal string 150 exactly or
		/// string 162 ignoring case.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CheckedTrueOrFalse(object obj)
		{
			bool result;
			if (IsNullValue(obj))
			{
				result = false;
			}
			else
			{
				string text = obj.ToString();
				result = (text == ResourceHost.LocalizedStrings.GetString(150) || string.Compare(text, ResourceHost.LocalizedStrings.GetString(162), true) == 0);
			}
			return result;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsNullValue(object obj)
		{
			return obj == null || obj == DBNull.Value;
		}
		/// <summary>
		/// Looks up a public property by name on the given type, converting integral values with
		/// Enum.ToObject for enum properties. Returns an empty string on success or when no such
		/// property exists, and the message plus stack trace when lookup, conversion or assignment
		/// throws.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string SetPropertyValue(Type type, object ctrl, string propertyName, object propertyValue)
		{
			string text = string.Empty;
			try
			{
				PropertyInfo property = type.GetProperty(propertyName);
				if (property != null)
				{
					if (property.PropertyType.IsEnum)
					{
						object value = Enum.ToObject(property.PropertyType, propertyValue);
						property.SetValue(ctrl, value, null);
					}
					else
					{
						property.SetValue(ctrl, propertyValue, null);
					}
				}
			}
			catch (Exception ex)
			{
				text = ex.Message + Environment.NewLine + ex.StackTrace;
			}
			return text;
		}
		/// <summary>
		/// Rebuilds the color with alpha 255 so the packed ARGB value always starts with the same
		/// byte, formats it with string 180, drops the first two characters and prefixes string
		/// 174.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string ColorToHex(Color color)
		{
			return ResourceHost.LocalizedStrings.GetString(174) + string.Format(ResourceHost.LocalizedStrings.GetString(180), Color.FromArgb((int)color.R, (int)color.G, (int)color.B).ToArgb()).Substring(2);
		}
		/// <summary>
		/// Creating an instance runs the same startup call as the static constructor.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public GeneralUtilities()
		{
			Startup.Bootstrap.Initialize();
		}

		/// <summary>
		/// The runtime runs this once, before the first static access or instance creation, so Url
		/// is set before any caller reads it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		static GeneralUtilities()
		{
			Startup.Bootstrap.Initialize();
			Url = ResourceHost.LocalizedStrings.GetString(194);
		}
	}
}
