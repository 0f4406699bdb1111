// Stands in for Janus.Data of the Janus WinForms suite: the filter model that the filter editor
// (part 004) edits. GridEX's tables, columns and filter conditions implement these interfaces
// (GridEX.FilterEditor.cs), so a host hands the editor a grid's table and filter.
using System;
using System.Collections;
using System.Collections.ObjectModel;

namespace Janus.Data
{
	public enum FilterEditType { Default, NoEdit, Combo, DropDownList, CalendarCombo }

	public enum LogicalOperator { And, Or, Xor }

	// "Any of" and "None of" are the operators named In and NotIn elsewhere: one value each.
	public enum ConditionOperator
	{
		Equal, NotEqual, GreaterThan, LessThan, GreaterThanOrEqualTo, LessThanOrEqualTo, Between, NotBetween,
		Contains, NotContains, BeginsWith, EndsWith, IsNull, NotIsNull, IsEmpty, NotIsEmpty, In, NotIn,
		AnyOf = In, NoneOf = NotIn
	}

	public enum CompareTarget { Value, Text }

	public interface IJanusCondition
	{
		IJanusField Field { get; set; }
		ConditionOperator ConditionOperator { get; set; }
		LogicalOperator LogicalOperator { get; set; }
		bool Negation { get; set; }
		bool Enabled { get; set; }
		object Value1 { get; set; }
		object Value2 { get; set; }
		IJanusField ValueField1 { get; set; }
		IJanusField ValueField2 { get; set; }
		ICollection Conditions { get; }
		IJanusCondition AddCondition();
		void RemoveCondition(IJanusCondition condition);
	}

	public interface IJanusField
	{
		string Key { get; }
		string DisplayName { get; }
		string DataMember { get; }
		TypeCode DataTypeCode { get; }
		CompareTarget CompareTarget { get; }
		FilterEditType FilterEditType { get; }
		FilterEditType DefaultFilterEditType { get; }
		string FormatString { get; }
		IJanusTable Table { get; }
		IJanusValueItemCollection GetFilterValueList();
	}

	public interface IJanusTable
	{
		IEnumerable Fields { get; }
		// A new, empty root condition over this table's fields.
		IJanusCondition CreateCondition();
	}

	// A list of values to pick from, bound by the editor's lists through its items' two members.
	public interface IJanusValueItemCollection : IList
	{
	}

	public class JanusValueItemCollection : Collection<JanusValueItem>, IJanusValueItemCollection
	{
	}

	// The member names are the ones the editor binds to (ConditionValueEditor.cs DisplayMember / ValueMember), as written there.
	public class JanusValueItem
	{
		public JanusValueItem(object value, string text)
		{
			ЭрддрҐрса́ = value;
			СѓТРпзҐТ = text;
		}

		public string СѓТРпзҐТ { get; }

		public object ЭрддрҐрса́ { get; }
	}
}
