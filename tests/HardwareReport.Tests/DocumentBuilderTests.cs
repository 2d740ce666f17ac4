/*
 * Checks DocumentBuilder against the report source's figures for this machine: one block with a
 * segment per logical processor, one page of clock elements, memory in MB from /proc/meminfo,
 * FindElement lookups, Reset and the Refreshed event. Built runs Build then Refresh and hands back
 * how many times Refreshed fired in between.
 */
using System;
using System.IO;
using System.Linq;
using Xunit;

public class DocumentBuilderTests
{
	static DocumentBuilder Built(out int fired)
	{
		DocumentBuilder report = new DocumentBuilder();
		int count = 0;
		report.Refreshed += (s, e) => count++;
		report.Build();
		report.Refresh();
		// The count is copied out once both calls are done, so later firings are not counted.
		fired = count;
		return report;
	}

	[Fact]
	public void BuildAndRefreshReportThisMachine()
	{
		int fired;
		DocumentBuilder report = Built(out fired);
		Assert.Equal(1, fired);
		Block block = Assert.Single(report.Blocks);
		Assert.Equal(Environment.ProcessorCount, block.Segments.Length);
		string total = File.ReadAllLines("/proc/meminfo").First(l => l.StartsWith("MemTotal:"));
		// The line is split with empty entries removed because of its padding, and token 1 is the
		// kB figure. Integer division gives MB, for example 16303420 kB gives 15921.
		Assert.Equal(long.Parse(total.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)[1]) / 1024, report.Footer.MemorySize);
		Page page = Assert.Single(report.Pages);
		Assert.Equal(Orientation.b, page.GetOrientation());
		Assert.Equal(report.Pages.Length, report.PageNumber);
		Assert.Equal(Environment.ProcessorCount, page.GetElements().Length);
	}

	[Fact]
	public void SegmentsCarryTheirElementAndItsClockToOneDecimal()
	{
		int fired;
		DocumentBuilder report = Built(out fired);
		Segment[] segments = report.Blocks[0].GetSegments();
		for (int j = 0; j < segments.Length; j++)
		{
			Element element = report.FindElement(Orientation.b, 0, ElementType.b, j);
			Assert.Same(element, segments[j].Element);
			Assert.Equal(j, element.GetIndex());
			// The expected clock rounds the element's value to one decimal by adding 0.5 to ten
			// times it and truncating, for example 2399.987 gives 24000.37, then 24000, then
			// 2400.0.
			Assert.Equal((float)((int)(element.Value * 10.0 + 0.5) / 10.0), segments[j].Clock);
		}
	}

	[Fact]
	public void FindElementCountsByOrientationIndexTypeAndNumber()
	{
		int fired;
		DocumentBuilder report = Built(out fired);
		int last = Environment.ProcessorCount - 1;
		// The last processor is found by its index and named cpu plus that index. One past the
		// end, the other orientation, page 1 and the other element type each give null instead of
		// throwing.
		Assert.Equal("cpu" + last, report.FindElement(Orientation.b, 0, ElementType.b, last).Name);
		Assert.Null(report.FindElement(Orientation.b, 0, ElementType.b, last + 1));
		Assert.Null(report.FindElement(Orientation.a, 0, ElementType.b, 0));
		Assert.Null(report.FindElement(Orientation.b, 1, ElementType.b, 0));
		Assert.Null(report.FindElement(Orientation.b, 0, ElementType.a, 0));
	}

	[Fact]
	public void ResetReleasesTheSourceUntilTheNextBuild()
	{
		int fired;
		DocumentBuilder report = Built(out fired);
		report.Reset();
		report.Refresh();
		// After Reset a Refresh finds no blocks, and Build brings the single block back.
		Assert.Empty(report.Blocks);
		report.Build();
		report.Refresh();
		Assert.Single(report.Blocks);
	}

	[Fact]
	public void RefreshBeforeBuildHasNoPagesAndLinksNoElements()
	{
		DocumentBuilder report = new DocumentBuilder();
		// Refresh without Build must not throw and leaves the pages and blocks empty.
		report.Refresh();
		Assert.Empty(report.Pages);
		Assert.Empty(report.Blocks);
		Assert.Null(report.FindElement(Orientation.b, 0, ElementType.b, 0));
	}

	[Fact]
	public void UndefinedFiguresLeaveTheirTextsAndListsEmpty()
	{
		int fired;
		DocumentBuilder report = Built(out fired);
		Block block = report.Blocks[0];
		// The source reports no features, levels, modules or adapters. Its undefined markers are
		// expected to turn into 0, 0f or an empty text.
		Assert.Empty(block.Features);
		Assert.Empty(block.LineItems);
		Assert.Equal(0, block.LevelCount);
		Assert.Equal(0f, block.DFloat);
		Assert.Equal(string.Empty, report.Footer.Status);
		Assert.Empty(report.Lines);
		Assert.Empty(report.Cells);
	}

	[Fact]
	public void RemovedHandlerNoLongerFires()
	{
		// No Build is needed, because Refresh raises Refreshed anyway, so the count shows only
		// whether the handler was removed.
		DocumentBuilder report = new DocumentBuilder();
		int count = 0;
		EventHandler handler = (s, e) => count++;
		report.Refreshed += handler;
		report.Refresh();
		report.Refreshed -= handler;
		report.Refresh();
		Assert.Equal(1, count);
	}
}
