/*
 * Holds the captions and tooltips the filter editor shows, one slot per BuiltInText member, as a
 * fixed table of default texts plus a parallel table of custom overrides where null means "use the
 * default". The indexer reads the override or falls back to the default, and its setter stores an
 * override and asks the owning FilterEditor to repaint. Through IJanusXmlLayoutsSupport only the
 * overrides are written to a layout string, keyed by member name, and read back the same way, so
 * FilterEditor.BuiltInTextsData can persist and restore them.
 */
using System;
using System.ComponentModel;
using System.Reflection;

using Janus.Windows.Common.Layouts;

namespace Janus.Windows.FilterEditor
{
	/// <summary>
	/// Member values run 0, 1, 2, … in declaration order and are used directly as array indexes, so
	/// a new member needs a matching default text in InitializeDefaultTextList; its name is also
	/// the key under which a custom text is stored in layouts, so renaming a member leaves saved
	/// texts under the old name unread.
	/// </summary>
	public enum BuiltInText
	{
		EmptyConditionText,
		
		BeginsWith,
		
		Between,
		
		Contains,
		
		EndsWith,
		
		Equal,
		
		GreaterThan,
		
		GreaterThanOrEqualTo,
		
		In,
		
		IsEmpty,
		
		IsNull,
		
		LessThan,
		
		LessThanOrEqualTo,
		
		NotBetween,
		
		NotContains,
		
		NotEqual,
		
		NotIn,
		
		NotIsEmpty,
		
		NotIsNull,
		
		AndOperator,

		AndNotOperator,

		OrOperator,

		OrNotOperator,

		XorOperator,

		XorNotOperator,
		
		AddCondition,
		
		Delete,
		
		ChooseFieldText,
		
		NegationText,
		
        True,
		
		False,
		
        ShowFieldsButtonTooltip,
        
		NegateTooltip,
		
		AssertTooltip,
		
		AddConditionTooltip,
		
		RemoveConditionTooltip,

		CalendarTodayText,

        AssertConditionText
	}

	[Localizable(true)]
	public class BuiltInTextList : IJanusXmlLayoutsSupport
	{
		/// <summary>
		/// Indexed by (int)BuiltInText; filled once by the constructor and not changed afterwards.
		/// </summary>
		private string[] defaultTextList;
		
		/// <summary>
		/// Same length and indexing as defaultTextList; a null slot means the text isn't
		/// customized. Replaced as a whole by Reset().
		/// </summary>
		private string[] customTextList;
		
		// The Filter Editor
		internal FilterEditor filterEditor;

		/// <summary>
		/// Order matters: Reset allocates customTextList, which the indexer, NeedSerialization and
		/// Deserialize all index into.
		/// </summary>
		internal BuiltInTextList(FilterEditor filterEditor)
		{
			this.filterEditor = filterEditor;
			InitializeDefaultTextList();
			Reset();
		}

		
		/// <summary>
		/// Example: with no override, this[BuiltInText.Delete] returns "Delete"; after it is set to
		/// "Remove" it returns "Remove" until Reset(BuiltInText.Delete) clears the slot.
		/// </summary>
		public string this[BuiltInText textID]
		{
			get
			{
				// Rejects values cast from out-of-range integers before they can index the arrays.
				if (!Enum.IsDefined(typeof(BuiltInText), textID)) throw new System.ComponentModel.InvalidEnumArgumentException();

				int index = (int)textID ;
				string res =  customTextList[index];
				// Setting a text to null therefore restores its default, the same as
				// Reset(textID).
				if (res == null)
					return defaultTextList[index];
				else
				  return res;
			}
			set
			{
				if (!Enum.IsDefined(typeof(BuiltInText), textID)) throw new System.ComponentModel.InvalidEnumArgumentException();
				// Changing a text while a condition is shown is allowed only when LayoutUpdates is
				// true, since then SetBuiltInText flags the rows to take up the new text on their
				// next paint.
				if (filterEditor != null && filterEditor.FilterCondition != null)
				{
					if (!filterEditor.LayoutUpdates)
						throw new InvalidOperationException("You can't change this custom text while the FilterEditor is bound to a condition, because it would cause some inconsistencies on the conditions visualization. Please use the other overload of this method instead.");
				}

				customTextList[(int)textID] = value;

				// SetBuiltInText marks the root row and invalidates it only while LayoutUpdates is
				// true; otherwise the stored text waits for a later refresh.
				filterEditor.SetBuiltInText(textID);
			}
		}
		
		/// <summary>
		/// Returns the raw default entry, with no range check.
		/// </summary>
		internal string GetDefaultText (BuiltInText builtInTextID)
		{
			int index = (int)builtInTextID;
			return defaultTextList[index];
		}

		/// <summary>
		/// Returns the raw override, null for a text that isn't customized, with no fallback and no
		/// range check.
		/// </summary>
		internal string GetCustomText (BuiltInText builtInTextID)
		{
			int index = (int)builtInTextID;
			return customTextList[index];
		}

		/// <summary>
		/// Clears only this one override slot; unlike the indexer setter it doesn't call
		/// SetBuiltInText.
		/// </summary>
		public void Reset(BuiltInText textID)
		{
			if (!Enum.IsDefined(typeof(BuiltInText), textID)) throw new System.ComponentModel.InvalidEnumArgumentException();
			int index = (int)textID;
			customTextList[index] = null;
		}

		private void InitializeDefaultTextList()
		{
			// The member count equals the highest value plus one only because members are numbered
			// from zero without gaps.
			int numOfTexts = Enum.GetNames(typeof(BuiltInText)).Length;
			defaultTextList = new string[numOfTexts];

            defaultTextList[(int)BuiltInText.EmptyConditionText] = "Empty Set (One Or More)";
            defaultTextList[(int)BuiltInText.BeginsWith] = "Begins With";
            defaultTextList[(int)BuiltInText.Between] = "Between";
            defaultTextList[(int)BuiltInText.Contains] = "Contains";
            defaultTextList[(int)BuiltInText.EndsWith] = "Ends With";
            defaultTextList[(int)BuiltInText.Equal] = "Equal";
            defaultTextList[(int)BuiltInText.GreaterThan] = "Greater Than";
            defaultTextList[(int)BuiltInText.GreaterThanOrEqualTo] = "Greater Than Or Equal To";
            defaultTextList[(int)BuiltInText.In] = "In";
            defaultTextList[(int)BuiltInText.IsEmpty] = "Is Empty";
            defaultTextList[(int)BuiltInText.IsNull] = "Is Null";
            defaultTextList[(int)BuiltInText.LessThan] = "Less Than";
            defaultTextList[(int)BuiltInText.LessThanOrEqualTo] = "Less Than Or Equal To";
            defaultTextList[(int)BuiltInText.NotBetween] = "Not Between";
            defaultTextList[(int)BuiltInText.NotContains] = "Not Contains";
            defaultTextList[(int)BuiltInText.NotEqual] = "Not Equal";
            defaultTextList[(int)BuiltInText.NotIn] = "Not In";
            defaultTextList[(int)BuiltInText.NotIsEmpty] = "Not Is Empty";
            defaultTextList[(int)BuiltInText.NotIsNull] = "Not Is Null";
            defaultTextList[(int)BuiltInText.AndOperator] = "And";
            defaultTextList[(int)BuiltInText.AndNotOperator] = "And Not";
            defaultTextList[(int)BuiltInText.OrOperator] = "Or";
            defaultTextList[(int)BuiltInText.OrNotOperator] = "Or Not";
            defaultTextList[(int)BuiltInText.XorOperator] = "Xor";
            defaultTextList[(int)BuiltInText.XorNotOperator] = "Xor Not";
            defaultTextList[(int)BuiltInText.AddCondition] = "Add Condition";
            defaultTextList[(int)BuiltInText.Delete] = "Delete";
            defaultTextList[(int)BuiltInText.ChooseFieldText] = "Choose a field";
            defaultTextList[(int)BuiltInText.NegationText] = "Negation";
            defaultTextList[(int)BuiltInText.True] = "True";
            defaultTextList[(int)BuiltInText.False] = "False";
            defaultTextList[(int)BuiltInText.ShowFieldsButtonTooltip] = "Show fields";
            defaultTextList[(int)BuiltInText.NegateTooltip] = "Negate";
            defaultTextList[(int)BuiltInText.AssertTooltip] = "Use this button to assert the condition. If a condition is TRUE, the record is candidate to be included in the query result result.";
            defaultTextList[(int)BuiltInText.AddConditionTooltip] = "Use this button to add a condition to the current group or to a specified condition.";
            defaultTextList[(int)BuiltInText.RemoveConditionTooltip] = "Use this button to remove the condition or group of conditions."; ;
            defaultTextList[(int)BuiltInText.CalendarTodayText] = "Today";
            defaultTextList[(int)BuiltInText.AssertConditionText] = "Assert this condition";
		}

		/// <summary>
		/// Drops every override at once by allocating a fresh all-null array.
		/// </summary>
		public void Reset()
		{
			int numOfTexts = Enum.GetNames(typeof(BuiltInText)).Length;
			customTextList = new string[numOfTexts];
		}

		/// <summary>
		/// True as soon as any override exists; decides whether SerializeToLayout writes anything.
		/// </summary>
		internal bool NeedSerialization()
		{
			for (int i = 0; i < customTextList.Length; i++)
			{
				if (customTextList[i] != null)
					return true;
			}
			return false;
		}
		
		private string SerializeObject() 
		{
			// The root element is named BuiltInTextList; LoadLayoutString looks up that same name,
			// so the two must stay in step.
			PropertyValue rootProperty = new PropertyValue("BuiltInTextList", this);
			
			JanusLayoutWriter writer = new JanusLayoutWriter(rootProperty, false);
			
			return writer.ToString();
		}

		/// <summary>
		/// Empty string when nothing is customized, so the BuiltInTextsData property stays empty
		/// while all texts are defaults.
		/// </summary>
		internal string SerializeToLayout
		{
			get {  
				if (!NeedSerialization())
					return String.Empty; 
				
				return SerializeObject();
			}
		}
		
		internal void LoadLayoutString(string value)
		{
			// Null or empty input means no overrides: every text reverts to its default.
			if (value == null || value.Length == 0)
			{
				Reset();
				return;
			}
			
			JanusLayoutReader reader = JanusLayoutReader.FromString(value);
			
			// Reads back the element that SerializeObject writes under the name BuiltInTextList.
			reader["BuiltInTextList"].DeserializeObject(this);
		}
		
		string IJanusXmlLayoutsSupport.Identifier
		{
			get
			{
				return "BuiltInTextListLayouts"; 
			}
		}

		#region IJanusXmlLayoutsSupport Members

		bool IJanusXmlLayoutsSupport.IsCollection
		{
			get { return true; }
		}

		string IJanusXmlLayoutsSupport.CollectionElementName
		{
			get { return null; }
		}

		void IJanusXmlLayoutsSupport.Deserialize(JanusLayoutReader reader)
		{
			// Every slot is assigned, so earlier overrides are replaced by whatever the reader
			// returns for that member name, with null passed as the default value.
			int numOfTexts = Enum.GetNames(typeof(BuiltInText)).Length;

			for (int index = 0; index < numOfTexts; index++)
			{
				BuiltInText textID = (BuiltInText)index;
				customTextList[index] = (string) JanusLayoutReader.GetPropertyValue(reader, textID.ToString(), typeof(string), null);
			}
		}

		void IJanusXmlLayoutsSupport.Serialize(JanusLayoutWriter info)
		{
			int numOfTexts = Enum.GetNames(typeof(BuiltInText)).Length;
			
			for (int index = 0; index < numOfTexts; index++)
			{
				// Only overrides are written, each under its member name, e.g. Delete = "Remove";
				// default texts leave no trace in the layout.
				if (customTextList[index] != null)
				{
					BuiltInText textID = (BuiltInText)index;
					info.AddValue(textID.ToString(), customTextList[index]);
				}
			}
		}

		#endregion
	}
}
