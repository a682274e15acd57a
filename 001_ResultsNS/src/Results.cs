/*
 * Data containers for one parse result: ResultsDataType is the root, and its constructor builds
 * PersonalDataType, which in turn creates empty address, phone, affix, employment, education and
 * skill objects. Each CollectionBase-derived class plays two roles at once: its own fields
 * describe one record, and its inherited List holds more records of the same type, reached through
 * a typed indexer. Callers fill fields and add items after construction, and no call order is
 * required. Only some nested objects are allocated up front; the rest stay null until assigned.
 */
using System;
namespace ResultsNS
{
	/// <summary>
	/// ResultsData type to return
	/// </summary>
	
	public class ResultsDataType
	{
		public string CoverLetter;
		public string Objective;	
		public string Notes;
		public string ResumeLanguage;	
		/// <summary>
		/// ErrText and the usage, validity and encoded_resume strings start as empty strings, while
		/// the other strings start as null; ErrCode and the usage counters start at 0.
		/// </summary>
		public string ErrText = "";
		public int ErrCode;
		public long TransactionID;
		/// <summary>
		/// The three usage counters are independent fields, and nothing in this class derives one
		/// from the others.
		/// </summary>
		public long usageLimit;
		public long currentUsage;
		public long remainingUsage;
		public string usageLimitType = "";
		public string accountValidThrough = "";
		public string encoded_resume = "";
		public PersonalDataType PersonalData;
		/// <summary>
		/// Allocating PersonalData here means result.PersonalData.GivenName can be set right away
		/// without a null check.
		/// </summary>
		public ResultsDataType()
		{
			PersonalData = new PersonalDataType();			
		}
	}

	/// <summary>
	/// Personal Data type
	/// </summary>
	
	public class PersonalDataType
	{
		public Affixes Affixes;
		public string GivenName;
		public string MiddleName;
		public string FamilyName;
		public PostalAddress PostalAddress;
		/// <summary>
		/// Voice and fax numbers use the same PhoneNumber type but are separate instances, so
		/// adding to one never changes the other.
		/// </summary>
		public PhoneNumber VoiceNumbers;
		public PhoneNumber FaxNumbers;
		public string Email;
		public string Website;
		public EmploymentHistories EmploymentHistories;
		public EducationQualifs EducationQualifs;
		public Skills SkillQualifs;

		/// <summary>
		/// Every nested object is created empty, so for example VoiceNumbers.Add(...) works
		/// straight after construction; the string fields stay null.
		/// </summary>
		public PersonalDataType()
		{
			this.Affixes = new Affixes();
			this.PostalAddress = new PostalAddress();
			VoiceNumbers = new PhoneNumber();
			FaxNumbers = new PhoneNumber();
			this.EmploymentHistories = new EmploymentHistories();
			this.EducationQualifs = new EducationQualifs();
			SkillQualifs = new Skills();
		}
	}
	
	/// <summary>
	/// Postal Address
	/// </summary>
	
	public class PostalAddress
	{
		public string CountryCode, Region, Municipality,PostalCode;
		public AddressLines AddressLines;

		public PostalAddress()
		{
			this.AddressLines = new AddressLines();
		}
	}

	/// <summary>
	/// Affixes type - array
	/// </summary>
	
	public class Affixes: System.Collections.CollectionBase
	{
		/// <summary>
		/// These fields describe one affix, while the inherited List holds further Affixes objects;
		/// the outer instance is not itself an element of its List.
		/// </summary>
		public string AffixName;
		public string AffixType;

		public Affixes this[int index]
		{
			get
			{
				// The cast throws InvalidCastException if something of another type was added
				// through the untyped IList, and an out-of-range index throws
				// ArgumentOutOfRangeException.
				return (Affixes) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(Affixes affix)
		{
			// Returns the position of the new item: 0 for the first Add, 1 for the second.
			return List.Add(affix);
		}

		public void Insert(int index, Affixes affix)
		{
			List.Insert(index, affix);
		}

		public bool Contains(Affixes affix)
		{
			// Contains uses Equals, which these classes do not override, so a separate object with
			// identical field values is not found.
			return List.Contains(affix);
		}
	}

	/// <summary>
	/// Address Lines
	/// </summary>

	public class AddressLines: System.Collections.CollectionBase
	{
		/// <summary>
		/// AddressLine starts as an empty string, not null.
		/// </summary>
		public string AddressLine = "";
		public AddressLines this[int index]
		{
			get
			{
				return (AddressLines) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(AddressLines addressLine)
		{
			return List.Add(addressLine);
		}

		public void Insert(int index, AddressLines addressLine)
		{
			List.Insert(index, addressLine);
		}
	}

	/// <summary>
	/// phone data type
	/// </summary>

	public class PhoneNumber: System.Collections.CollectionBase
	{
		public string AreaCode;
		public string IntlCode;
		public string TelNumber;
		public string Extension;
		public string Label;
		public PhoneNumber this[int index]
		{
			get
			{
				return (PhoneNumber) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(PhoneNumber phone)
		{
			return List.Add(phone);
		}

		public void Insert(int index, PhoneNumber phone)
		{
			List.Insert(index, phone);
		}

		public bool Contains(PhoneNumber phone)
		{
			return List.Contains(phone);
		}
	}

	/// <summary>
	/// Skills 
	/// </summary>
	
	public class Skills: System.Collections.CollectionBase
	{
		public string Category;
		public string RelatedTo;
		public string SkillName;
		/// <summary>
		/// YearsOfExperience is a number that defaults to 0, while YearsLastUsed is kept as text.
		/// </summary>
		public int YearsOfExperience;
		public string YearsLastUsed;
	
		public Skills this[int index]
		{
			get
			{
				return (Skills) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(Skills skill)
		{
			return List.Add(skill);
		}

		public void Insert(int index, Skills skill)
		{
			List.Insert(index, skill);
		}

		public bool Contains(Skills skill)
		{
			return List.Contains(skill);
		}
	}

	/// <summary>
	/// Verified JobTitles
	/// </summary>
	
	public class VerifiedJobTitles: System.Collections.CollectionBase
	{
		public string JobTitle = "";
		public VerifiedJobTitles this[int index]
		{
			get
			{
				return (VerifiedJobTitles) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(VerifiedJobTitles jobTitle)
		{
			return List.Add(jobTitle);
		}

		public void Insert(int index, VerifiedJobTitles jobTitle)
		{
			List.Insert(index, jobTitle);
		}
	}

	/// <summary>
	/// Employment Histories
	/// </summary>

	public class EmploymentHistories: System.Collections.CollectionBase
	{
		/// <summary>
		/// Unlike VerifiedJobTitles, EffectiveDate is not created by the constructor and stays null
		/// until assigned.
		/// </summary>
		public EffectiveDate EffectiveDate;
		public string PositionTitle;
		public VerifiedJobTitles VerifiedJobTitles;
		public string EmployerName;
		public string SummaryText;
		public string Municipality, Region;
		public string Industry;
		public string Category;
		public string ID;

		public EmploymentHistories()
		{
			this.VerifiedJobTitles = new VerifiedJobTitles();
		}

		public EmploymentHistories this[int index]
		{
			get
			{
				return (EmploymentHistories) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(EmploymentHistories experience)
		{
			return List.Add(experience);
		}

		public void Insert(int index, EmploymentHistories experience)
		{
			List.Insert(index, experience);
		}

		public bool Contains(EmploymentHistories experience)
		{
			return List.Contains(experience);
		}
	}

	/// <summary>
	/// StartDateStruct and EndDateStruct are value types. Because EffectiveDate exposes them as
	/// fields, date.StartDate.StartDate can be set in place. Copying one of them out into a local
	/// variable gives a separate copy.
	/// </summary>
	public struct StartDateStruct
	{
		public string StartDate;
	}

	public struct EndDateStruct
	{
		public string EndDate;
		/// <summary>
		/// CurrentFlag defaults to false, so a newly created end date is not marked as current.
		/// </summary>
		public bool CurrentFlag;
	}
		
	public class EffectiveDate: System.Collections.CollectionBase
	{
		/// <summary>
		/// StartDate and EndDate exist as zeroed structs from the start, so they never need
		/// allocating, unlike the class-typed members.
		/// </summary>
		public StartDateStruct StartDate;
		public EndDateStruct EndDate;

		public EffectiveDate this[int index]
		{
			get
			{
				return (EffectiveDate) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(EffectiveDate date)
		{
			return List.Add(date);
		}

		public void Insert(int index, EffectiveDate date)
		{
			List.Insert(index, date);
		}

		public bool Contains(EffectiveDate date)
		{
			return List.Contains(date);
		}
	}

	/// <summary>
	/// Education Qualifications
	/// </summary>

	public class EducationQualifs: System.Collections.CollectionBase
	{
		/// <summary>
		/// EducationQualifs has no constructor, so EffectiveDate is null on every new instance
		/// until a caller assigns one.
		/// </summary>
		public EffectiveDate EffectiveDate;
		public string SchoolName;
		public string EduDegree;
		public string EduMajor;
		public string EduMinor;
		public string Municipality, Region, CountryCode;
		public string ID;

		public EducationQualifs this[int index]
		{
			get
			{
				return (EducationQualifs) List[index];
			}

			set
			{
				List[index] = value;
			}
		}

		public int Add(EducationQualifs edu)
		{
			return List.Add(edu);
		}

		public void Insert(int index, EducationQualifs edu)
		{
			List.Insert(index, edu);
		}

		public bool Contains(EducationQualifs edu)
		{
			return List.Contains(edu);
		}
	}
}
