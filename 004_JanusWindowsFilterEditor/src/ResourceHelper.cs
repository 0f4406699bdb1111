/*
 * Static helpers for the filter editor. They map logical and condition operators to localized
 * captions from a BuiltInTextList, compare filter values loosely, pick a numeric editor value type
 * from a TypeCode, and make magenta bitmap pixels transparent. ConditionValueEditor relies on
 * CompareValues to decide whether an edited value really changed.
 */
using System;

using System.Collections;

using System.Drawing;

using System.Globalization;



using Janus.Data;



namespace Janus.Windows.FilterEditor

{

	internal class ResourceHelper

	{

		/// <summary>
		/// Or and Xor have their own captions; every other operator, And included, takes the And
		/// captions. The not flag selects the negated form, so Or with not gives the OrNot text.
		/// </summary>
		internal static string GetLogicalOperatorText (LogicalOperator op, bool not, BuiltInTextList builtInTextList)

		{

			switch (op)

			{

				case LogicalOperator.Or :

					if (not)

					{

						return builtInTextList[BuiltInText.OrNotOperator];

					}

					else

					{

						return builtInTextList[BuiltInText.OrOperator];

					}


				case LogicalOperator.Xor :

					if (not)

					{

						return builtInTextList[BuiltInText.XorNotOperator];

					}

					else

					{

						return builtInTextList[BuiltInText.XorOperator];

					}


				default :

					if (not)

					{

						return builtInTextList[BuiltInText.AndNotOperator];

					}

					else

					{

						return builtInTextList[BuiltInText.AndOperator];

					}


			}

		}

		/// <summary>
		/// Each listed operator maps to its built-in text; any other operator returns an empty
		/// string.
		/// </summary>
		internal static string GetConditionOperatorText (ConditionOperator op, BuiltInTextList builtInTextList)

		{

			switch (op)

			{

				case ConditionOperator.BeginsWith :

					return builtInTextList[BuiltInText.BeginsWith];

				case ConditionOperator.Between :

					return builtInTextList[BuiltInText.Between];

				case ConditionOperator.Contains :

					return builtInTextList[BuiltInText.Contains];

				case ConditionOperator.EndsWith :

					return builtInTextList[BuiltInText.EndsWith];

				case ConditionOperator.Equal :

					return builtInTextList[BuiltInText.Equal];

				case ConditionOperator.GreaterThan :

					return builtInTextList[BuiltInText.GreaterThan];

				case ConditionOperator.GreaterThanOrEqualTo :

					return builtInTextList[BuiltInText.GreaterThanOrEqualTo];

				case ConditionOperator.In :

					return builtInTextList[BuiltInText.In];

				case ConditionOperator.IsEmpty :

					return builtInTextList[BuiltInText.IsEmpty];

				case ConditionOperator.IsNull :

					return builtInTextList[BuiltInText.IsNull];

				case ConditionOperator.LessThan :

					return builtInTextList[BuiltInText.LessThan];

				case ConditionOperator.LessThanOrEqualTo :

					return builtInTextList[BuiltInText.LessThanOrEqualTo];

				case ConditionOperator.NotBetween :

					return builtInTextList[BuiltInText.NotBetween];

				case ConditionOperator.NotContains :

					return builtInTextList[BuiltInText.NotContains];

				case ConditionOperator.NotEqual :

					return builtInTextList[BuiltInText.NotEqual];

				case ConditionOperator.NotIn :

					return builtInTextList[BuiltInText.NotIn];

				case ConditionOperator.NotIsEmpty :

					return builtInTextList[BuiltInText.NotIsEmpty];

				case ConditionOperator.NotIsNull :

					return builtInTextList[BuiltInText.NotIsNull];

				default :

					return ("");

			}

		}

		/// <summary>
		/// Orders two values loosely. An array on the left gives 1 and an array on the right gives
		/// -1 before anything else is checked, so two arrays never compare equal. Any exception
		/// gives 1.
		/// </summary>
		internal static int CompareValues (object valueForCompare, object comparands, IComparer comparer, bool caseInsensitive)

		{

			int returnValue = 0; //Returns -1 for less. 0 for equal. 1 for greater.

			if (valueForCompare != null && valueForCompare.GetType().IsArray)

				return 1;

			if (comparands != null && comparands.GetType().IsArray)

				return -1;

			try

			{

				if (comparer == null)

				{

					// Without a comparer, DBNull counts as null, so DBNull against null gives 0.
					if (valueForCompare == DBNull.Value)

						valueForCompare = null;

					if (comparands == DBNull.Value)

						comparands = null;

					if (valueForCompare is string && comparands is string)

					{

						// Culture-aware string comparison; with caseInsensitive true, "abc"
						// against "ABC" gives 0.
						returnValue = String.Compare((string) valueForCompare, (string) comparands, caseInsensitive, CultureInfo.CurrentCulture);

					}

					else if (valueForCompare != null)

					{

						if (comparands != null)

						{

							if (valueForCompare is IComparable)

							{

								if (comparands.GetType() == valueForCompare.GetType())

								{

									returnValue = ((IComparable) (valueForCompare)).CompareTo(comparands);

								}

								else

								{

									try

									{

										// Converts the right value to the left value's type, so
										// int 5 against string "5" becomes 5 against 5 and gives
										// 0. The string "x" cannot be converted, so the result is
										// 1.
										object newValue = Convert.ChangeType(comparands, valueForCompare.GetType());

										returnValue = ((IComparable) (valueForCompare)).CompareTo(newValue);

									}

									catch

									{

										returnValue = 1;

									}

								}

							}

							else if (valueForCompare == comparands)

							{

								// A non-comparable value is equal only to the same reference.
								returnValue = 0;

							}

							else

							{

								returnValue = 1;

							}

						}

						else

						{

							// A non-null value sorts after null and null sorts before a non-null
							// value; two nulls stay at 0.
							returnValue = 1;

						}

					}

					else if (comparands != null)

					{

						returnValue = -1;

					}

				}

				else

				{

					// A supplied comparer sees the raw values, DBNull included.
					returnValue = comparer.Compare(valueForCompare, comparands);

				}

			}

			catch

			{

				returnValue = 1;

			}

			return returnValue;

		}

		/// <summary>
		/// Unlisted codes, such as Boolean or String, fall back to Int32Type.
		/// </summary>
		internal static Janus.Windows.GridEX.NumericEditValueType GetNumericValueType (TypeCode typeCode)

		{

			switch (typeCode)

			{

				case TypeCode.Decimal :

					return Janus.Windows.GridEX.NumericEditValueType.DecimalType;

				case TypeCode.Double :

					return Janus.Windows.GridEX.NumericEditValueType.DoubleType;

				case TypeCode.Byte :

					return Janus.Windows.GridEX.NumericEditValueType.ByteType;

				case TypeCode.Int16 :

					return Janus.Windows.GridEX.NumericEditValueType.Int16Type;

				case TypeCode.Int32 :

					return Janus.Windows.GridEX.NumericEditValueType.Int32Type;

				case TypeCode.Int64 :

					return Janus.Windows.GridEX.NumericEditValueType.Int64Type;

				case TypeCode.SByte :

					return Janus.Windows.GridEX.NumericEditValueType.SByteType;

				case TypeCode.Single :

					return Janus.Windows.GridEX.NumericEditValueType.SingleType;

				case TypeCode.UInt16 :

					return Janus.Windows.GridEX.NumericEditValueType.UInt16Type;

				case TypeCode.UInt32 :

					return Janus.Windows.GridEX.NumericEditValueType.UInt32Type;

				case TypeCode.UInt64 :

					return Janus.Windows.GridEX.NumericEditValueType.UInt64Type;

				default :

					return Janus.Windows.GridEX.NumericEditValueType.Int32Type;


			}

		}

		/// <summary>
		/// Turns magenta pixels transparent in the given bitmap itself and returns that same
		/// bitmap; null passes through, and a failure returns null.
		/// </summary>
		public static Bitmap MakeTransparent (Bitmap bitmap)

		{

			try

			{

				if (bitmap != null)

					bitmap.MakeTransparent(Color.Magenta);

				return bitmap;

			}

			catch

			{

				return null;

			}

		}

	}

}
