/*
 * Exposes the Label and Line controls of a GrapeCity ActiveReports section report as private
 * properties of the partial class R_Sido2B. Each property is a plain pass-through. The getter
 * returns the underscore-prefixed field of the same name, and the setter stores the given
 * reference there with no null check, event or layout step. Code in the class reaches the controls
 * through these names, so reading one before its field is assigned yields null.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
	/// <summary>
	/// 指導報告Ⅱ　受検児童アンケート（自立）　裏面
	/// </summary>
	public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Label is a reference type, so the getter hands back the live control. Changing Text or
		/// Visible on the returned object acts on the same control the field holds, not on a copy.
		/// </summary>
		private Label Label118
		{
			get => _Label118;
			
			// The setter only swaps the reference in the field. It neither adds the new control to
			// a section nor removes the old one, so replacing a control here leaves the report's
			// layout collections as they were.
			set => _Label118 = value;
		}
		
		private Label Label119
		{
			get => _Label119;
			
			set => _Label119 = value;
		}
		
		private Label Label120
		{
			get => _Label120;
			
			set => _Label120 = value;
		}
		
		private Label Label121
		{
			get => _Label121;
			
			set => _Label121 = value;
		}
		
		private Label Label122
		{
			get => _Label122;
			
			set => _Label122 = value;
		}
		
		/// <summary>
		/// Label123 closes the first run of six labels, 118 through 123. A pair of Line controls
		/// comes between this run and the next.
		/// </summary>
		private Label Label123
		{
			get => _Label123;
			
			set => _Label123 = value;
		}
		
		/// <summary>
		/// Line7 and Line8 are Line controls, not labels, and have no Text property. Code that
		/// walks these properties as if all were Label will not compile or cast for them.
		/// </summary>
		private Line Line7
		{
			get => _Line7;
			
			set => _Line7 = value;
		}
		
		private Line Line8
		{
			get => _Line8;
			
			set => _Line8 = value;
		}
		
		/// <summary>
		/// Label124 through Label150 follow one after another with the same getter and setter
		/// shape. Changing one of them does not affect its neighbours.
		/// </summary>
		private Label Label124
		{
			get => _Label124;
			
			set => _Label124 = value;
		}
		
		private Label Label125
		{
			get => _Label125;
			
			set => _Label125 = value;
		}
		
		private Label Label126
		{
			get => _Label126;
			
			set => _Label126 = value;
		}
		
		private Label Label127
		{
			get => _Label127;
			
			set => _Label127 = value;
		}
		
		private Label Label128
		{
			get => _Label128;
			
			set => _Label128 = value;
		}
		
		private Label Label129
		{
			get => _Label129;
			
			set => _Label129 = value;
		}
		
		private Label Label130
		{
			get => _Label130;
			
			set => _Label130 = value;
		}
		
		private Label Label131
		{
			get => _Label131;
			
			set => _Label131 = value;
		}
		
		private Label Label132
		{
			get => _Label132;
			
			set => _Label132 = value;
		}
		
		private Label Label133
		{
			get => _Label133;
			
			set => _Label133 = value;
		}
		
		private Label Label134
		{
			get => _Label134;
			
			set => _Label134 = value;
		}
		
		private Label Label135
		{
			get => _Label135;
			
			set => _Label135 = value;
		}
		
		private Label Label136
		{
			get => _Label136;
			
			set => _Label136 = value;
		}
		
		private Label Label137
		{
			get => _Label137;
			
			set => _Label137 = value;
		}
		
		private Label Label138
		{
			get => _Label138;
			
			set => _Label138 = value;
		}
		
		private Label Label139
		{
			get => _Label139;
			
			set => _Label139 = value;
		}
		
		private Label Label140
		{
			get => _Label140;
			
			set => _Label140 = value;
		}
		
		private Label Label141
		{
			get => _Label141;
			
			set => _Label141 = value;
		}
		
		private Label Label142
		{
			get => _Label142;
			
			set => _Label142 = value;
		}
		
		private Label Label143
		{
			get => _Label143;
			
			set => _Label143 = value;
		}
		
		private Label Label144
		{
			get => _Label144;
			
			set => _Label144 = value;
		}
		
		private Label Label145
		{
			get => _Label145;
			
			set => _Label145 = value;
		}
		
		private Label Label146
		{
			get => _Label146;
			
			set => _Label146 = value;
		}
		
		private Label Label147
		{
			get => _Label147;
			
			set => _Label147 = value;
		}
		
		private Label Label148
		{
			get => _Label148;
			
			set => _Label148 = value;
		}
		
		private Label Label149
		{
			get => _Label149;
			
			set => _Label149 = value;
		}
		
		private Label Label150
		{
			get => _Label150;
			
			set => _Label150 = value;
		}
		
		/// <summary>
		/// In this file the sequence goes from Label150 to Label152. Code that builds control names
		/// from consecutive numbers should not assume every step has a property here.
		/// </summary>
		private Label Label152
		{
			get => _Label152;
			
			set => _Label152 = value;
		}
		
		private Label Label153
		{
			get => _Label153;
			
			set => _Label153 = value;
		}
		
		/// <summary>
		/// Line9 and Line10 repeat the Line7 and Line8 pairing between runs of labels.
		/// </summary>
		private Line Line9
		{
			get => _Line9;
			
			set => _Line9 = value;
		}
		
		private Line Line10
		{
			get => _Line10;
			
			set => _Line10 = value;
		}
		
		private Label Label154
		{
			get => _Label154;
			
			set => _Label154 = value;
		}
		
		private Label Label155
		{
			get => _Label155;
			
			set => _Label155 = value;
		}
		
		private Label Label156
		{
			get => _Label156;
			
			set => _Label156 = value;
		}
		
		private Label Label157
		{
			get => _Label157;
			
			set => _Label157 = value;
		}
		
		private Label Label158
		{
			get => _Label158;
			
			set => _Label158 = value;
		}
		
		private Label Label159
		{
			get => _Label159;
			
			set => _Label159 = value;
		}
		
		private Label Label160
		{
			get => _Label160;
			
			set => _Label160 = value;
		}
		
		private Label Label161
		{
			get => _Label161;
			
			set => _Label161 = value;
		}
		
		private Label Label162
		{
			get => _Label162;
			
			set => _Label162 = value;
		}
		
		private Label Label163
		{
			get => _Label163;
			
			set => _Label163 = value;
		}
		
		private Label Label164
		{
			get => _Label164;
			
			set => _Label164 = value;
		}
		
		private Label Label165
		{
			get => _Label165;
			
			set => _Label165 = value;
		}
		
		private Label Label166
		{
			get => _Label166;
			
			set => _Label166 = value;
		}
		
		private Label Label167
		{
			get => _Label167;
			
			set => _Label167 = value;
		}
		
		private Label Label168
		{
			get => _Label168;
			
			set => _Label168 = value;
		}
		
		private Label Label169
		{
			get => _Label169;
			
			set => _Label169 = value;
		}
		
		private Label Label170
		{
			get => _Label170;
			
			set => _Label170 = value;
		}
		
		private Label Label171
		{
			get => _Label171;
			
			set => _Label171 = value;
		}
		
		private Label Label172
		{
			get => _Label172;
			
			set => _Label172 = value;
		}
		
		private Label Label173
		{
			get => _Label173;
			
			set => _Label173 = value;
		}
		
		private Label Label174
		{
			get => _Label174;
			
			set => _Label174 = value;
		}
		
		/// <summary>
		/// The label numbering here moves from Label174 to Label176, another step that
		/// name-building code must allow for.
		/// </summary>
		private Label Label176
		{
			get => _Label176;
			
			set => _Label176 = value;
		}
		
		private Label Label177
		{
			get => _Label177;
			
			set => _Label177 = value;
		}
		
		private Label Label178
		{
			get => _Label178;
			
			set => _Label178 = value;
		}
		
		private Label Label179
		{
			get => _Label179;
			
			set => _Label179 = value;
		}
		
		private Label Label180
		{
			get => _Label180;
			
			set => _Label180 = value;
		}
		
		private Label Label181
		{
			get => _Label181;
			
			set => _Label181 = value;
		}
		
		/// <summary>
		/// Line11 and Line12 form the third pair of Line properties, placed after Label181.
		/// </summary>
		private Line Line11
		{
			get => _Line11;
			
			set => _Line11 = value;
		}
		
		private Line Line12
		{
			get => _Line12;
			
			set => _Line12 = value;
		}
		
		private Label Label182
		{
			get => _Label182;
			
			set => _Label182 = value;
		}
		
		/// <summary>
		/// Line13, Line17, Line18 and Line20 sit together with only Label182 before them. Their
		/// numbers are not consecutive, so indexing by number does not reach them.
		/// </summary>
		private Line Line13
		{
			get => _Line13;
			
			set => _Line13 = value;
		}
		
		private Line Line17
		{
			get => _Line17;
			
			set => _Line17 = value;
		}
		
		private Line Line18
		{
			get => _Line18;
			
			set => _Line18 = value;
		}
		
		private Line Line20
		{
			get => _Line20;
			
			set => _Line20 = value;
		}
		
		/// <summary>
		/// Label183 through Label187 end the list. Like every property above, each is private, so
		/// only members of R_Sido2B can read or replace these controls.
		/// </summary>
		private Label Label183
		{
			get => _Label183;
			
			set => _Label183 = value;
		}
		
		private Label Label184
		{
			get => _Label184;
			
			set => _Label184 = value;
		}
		
		private Label Label185
		{
			get => _Label185;
			
			set => _Label185 = value;
		}
		
		private Label Label186
		{
			get => _Label186;
			
			set => _Label186 = value;
		}
		
		private Label Label187
		{
			get => _Label187;
			
			// This last setter behaves like every other one here: assigning null clears the field
			// without disposing the control it held.
			set => _Label187 = value;
		}
	}
}
