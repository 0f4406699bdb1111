using System;

using System.Collections;

using System.Drawing;

using System.Globalization;



using Janus.Data;



namespace Janus.Windows.FilterEditor

{

	internal class ResourceHelper

	{

		internal static string GetLogicalOperatorText (LogicalOperator op, bool not, BuiltInTextList blt)

		{

			switch (op)

			{

				case LogicalOperator.Or :

					if (not)

					{

						return blt[BuiltInText.OrNotOperator];

					}

					else

					{

						return blt[BuiltInText.OrOperator];

					}


				case LogicalOperator.Xor :

					if (not)

					{

						return blt[BuiltInText.XorNotOperator];

					}

					else

					{

						return blt[BuiltInText.XorOperator];

					}


				default :

					if (not)

					{

						return blt[BuiltInText.AndNotOperator];

					}

					else

					{

						return blt[BuiltInText.AndOperator];

					}


			}

		}

		internal static string GetConditionOperatorText (ConditionOperator op, BuiltInTextList blt)

		{

			switch (op)

			{

				case ConditionOperator.BeginsWith :

					return blt[BuiltInText.BeginsWith];

				case ConditionOperator.Between :

					return blt[BuiltInText.Between];

				case ConditionOperator.Contains :

					return blt[BuiltInText.Contains];

				case ConditionOperator.EndsWith :

					return blt[BuiltInText.EndsWith];

				case ConditionOperator.Equal :

					return blt[BuiltInText.Equal];

				case ConditionOperator.GreaterThan :

					return blt[BuiltInText.GreaterThan];

				case ConditionOperator.GreaterThanOrEqualTo :

					return blt[BuiltInText.GreaterThanOrEqualTo];

				case ConditionOperator.In :

					return blt[BuiltInText.In];

				case ConditionOperator.IsEmpty :

					return blt[BuiltInText.IsEmpty];

				case ConditionOperator.IsNull :

					return blt[BuiltInText.IsNull];

				case ConditionOperator.LessThan :

					return blt[BuiltInText.LessThan];

				case ConditionOperator.LessThanOrEqualTo :

					return blt[BuiltInText.LessThanOrEqualTo];

				case ConditionOperator.NotBetween :

					return blt[BuiltInText.NotBetween];

				case ConditionOperator.NotContains :

					return blt[BuiltInText.NotContains];

				case ConditionOperator.NotEqual :

					return blt[BuiltInText.NotEqual];

				case ConditionOperator.NotIn :

					return blt[BuiltInText.NotIn];

				case ConditionOperator.NotIsEmpty :

					return blt[BuiltInText.NotIsEmpty];

				case ConditionOperator.NotIsNull :

					return blt[BuiltInText.NotIsNull];

				default :

					return ("");

			}

		}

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

					if (valueForCompare == DBNull.Value)

						valueForCompare = null;

					if (comparands == DBNull.Value)

						comparands = null;

					if (valueForCompare is string && comparands is string)

					{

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

								returnValue = 0;

							}

							else

							{

								returnValue = 1;

							}

						}

						else

						{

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

					returnValue = comparer.Compare(valueForCompare, comparands);

				}

			}

			catch

			{

				returnValue = 1;

			}

			return returnValue;

		}

		internal static Janus.Windows.GridEX.NumericEditValueType GetNumericValueType (TypeCode tc)

		{

			switch (tc)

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
